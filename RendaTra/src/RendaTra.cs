/*
 * Bridges a COM player object's outgoing events to .NET delegates, and declares the COM class that
 * raises them. _IFBPlayerEvents_EventProvider wraps the player's IConnectionPointContainer and
 * looks up the connection point for _IFBPlayerEvents the first time a handler is added. For each
 * added handler it then creates a new _IFBPlayerEvents_SinkHelper, advises it on that connection
 * point, and keeps it in a list with its cookie. The COM side calls the sink's four methods, and
 * each one forwards to its delegate only when that delegate is set. Removing the last handler
 * releases the connection point, so a later add starts over.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace RendaTra
{
    /// <summary>
    /// Implements the event interface so it can be advised on the connection point, and each
    /// instance serves one subscription. The provider sets only one of the four delegate fields.
    /// The COM side calls every method on every sink, but each sink forwards just one event kind
    /// and drops the rest.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _IFBPlayerEvents_SinkHelper : _IFBPlayerEvents
    {
        public _IFBPlayerEvents_OnLoadingEventHandler m_OnLoadingDelegate;
        public _IFBPlayerEvents_OnPauseEventHandler m_OnPauseDelegate;
        public _IFBPlayerEvents_OnFrameWithObjectEventHandler m_OnFrameWithObjectDelegate;
        public _IFBPlayerEvents_OnCurrentFrameChangedEventHandler m_OnCurrentFrameChangedDelegate;
        /// <summary>
        /// Cookie returned by Advise. The provider passes it back to Unadvise to detach exactly
        /// this sink. It stays zero until the provider stores the Advise result.
        /// </summary>
        public int m_dwCookie;

        public void OnLoading(int Loaded, int Total)
        {
            // The null check matters because the provider advises a sink before assigning its
            // delegate, and three of the four delegates stay null for the sink's whole life.
            if (m_OnLoadingDelegate != null) m_OnLoadingDelegate(Loaded, Total);
        }

        public void OnPause(int FrameNum)
        {
            if (m_OnPauseDelegate != null) m_OnPauseDelegate(FrameNum);
        }

        public void OnFrameWithObject(int frame)
        {
            if (m_OnFrameWithObjectDelegate != null) m_OnFrameWithObjectDelegate(frame);
        }

        public void OnCurrentFrameChanged(int frame)
        {
            if (m_OnCurrentFrameChangedDelegate != null) m_OnCurrentFrameChangedDelegate(frame);
        }

        /// <summary>
        /// Internal, so only code in this assembly creates sinks. The explicit resets repeat the
        /// fields' default values.
        /// </summary>
        internal _IFBPlayerEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnLoadingDelegate = null;
            m_OnPauseDelegate = null;
            m_OnFrameWithObjectDelegate = null;
            m_OnCurrentFrameChangedDelegate = null;
        }
    }

    internal sealed partial class _IFBPlayerEvents_EventProvider : _IFBPlayerEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor and kept for the provider's lifetime, so Init can query it
        /// again after the connection point has been released.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one sink per added handler, in the order they were added. It is null before the
        /// first add and again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null doubles as the not-initialized flag, because every add calls Init when this field
        /// is null.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Asks the container for the connection point matching the event interface's GUID, then
        /// starts a fresh, empty sink list. If FindConnectionPoint throws, m_ConnectionPoint stays
        /// null and the exception reaches the caller of add, so the next add tries again.
        /// </summary>
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP;

            Guid eventInterfaceId = typeof(_IFBPlayerEvents).GUID;
            m_ConnectionPointContainer.FindConnectionPoint(ref eventInterfaceId, out pCP);
            m_ConnectionPoint = pCP;

            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public void add_OnLoading(_IFBPlayerEvents_OnLoadingEventHandler handler)
        {
            // Locks on the provider itself. Adds and removes of all four events are therefore
            // serialized against each other and against the shared list and connection point.
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

                _IFBPlayerEvents_SinkHelper helper = new _IFBPlayerEvents_SinkHelper();
                int cookie;
                // Advise happens before the delegate is assigned, so a callback arriving in
                // between reaches the sink's null check and is dropped. If Advise throws, the sink
                // is never added to the list.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnLoadingDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        public void remove_OnLoading(_IFBPlayerEvents_OnLoadingEventHandler handler)
        {
            lock (this)
            {
                // A null list means no handler is attached, either because none was added yet or
                // because the last was removed, so there is nothing to unadvise.
                if (m_aEventSinkHelpers == null) return;

                // cnt is read before any removal, so cnt == 1 below means the list has just become
                // empty.
                int cnt = m_aEventSinkHelpers.Count;

                for (int index = 0; index < cnt; index++)
                {
                    _IFBPlayerEvents_SinkHelper rcwHelper = (_IFBPlayerEvents_SinkHelper)m_aEventSinkHelpers[index];

                    // Delegate equality matches the same target and method, and only the first
                    // matching sink is removed. A handler added twice therefore needs two removes,
                    // and a handler never added leaves everything unchanged.
                    if (rcwHelper.m_OnLoadingDelegate != null &&
                        rcwHelper.m_OnLoadingDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(rcwHelper.m_dwCookie);
                        // Example: with one handler attached, cnt is 1, so the connection point is
                        // released and both fields are reset to null. The next add then finds
                        // m_ConnectionPoint null and calls Init again. With two handlers attached,
                        // cnt is 2 and the connection point is kept.
                        if (cnt == 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // The break is required because the list is now one shorter than cnt, so
                        // continuing would index past its end.
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnLoading, but the new sink carries only the pause delegate.
        /// </summary>
        public void add_OnPause(_IFBPlayerEvents_OnPauseEventHandler handler)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

                _IFBPlayerEvents_SinkHelper helper = new _IFBPlayerEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPauseDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Same search as remove_OnLoading, matching only on the pause delegate, so a handler
        /// registered for another event is never found here.
        /// </summary>
        public void remove_OnPause(_IFBPlayerEvents_OnPauseEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null) return;

                int cnt = m_aEventSinkHelpers.Count;

                for (int index = 0; index < cnt; index++)
                {
                    _IFBPlayerEvents_SinkHelper rcwHelper = (_IFBPlayerEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if (rcwHelper.m_OnPauseDelegate != null &&
                        rcwHelper.m_OnPauseDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(rcwHelper.m_dwCookie);
                        if (cnt == 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnLoading, with the sink carrying only the frame-with-object delegate.
        /// </summary>
        public void add_OnFrameWithObject(_IFBPlayerEvents_OnFrameWithObjectEventHandler handler)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

                _IFBPlayerEvents_SinkHelper helper = new _IFBPlayerEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnFrameWithObjectDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches only sinks whose frame-with-object delegate equals the handler; the
        /// release-on-last rule is the same as for the other events.
        /// </summary>
        public void remove_OnFrameWithObject(_IFBPlayerEvents_OnFrameWithObjectEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null) return;

                int cnt = m_aEventSinkHelpers.Count;

                for (int index = 0; index < cnt; index++)
                {
                    _IFBPlayerEvents_SinkHelper rcwHelper = (_IFBPlayerEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if (rcwHelper.m_OnFrameWithObjectDelegate != null &&
                        rcwHelper.m_OnFrameWithObjectDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(rcwHelper.m_dwCookie);
                        if (cnt == 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Same steps as add_OnLoading, with the sink carrying only the current-frame-changed
        /// delegate.
        /// </summary>
        public void add_OnCurrentFrameChanged(_IFBPlayerEvents_OnCurrentFrameChangedEventHandler handler)
        {
            lock (this)
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }

                _IFBPlayerEvents_SinkHelper helper = new _IFBPlayerEvents_SinkHelper();
                int cookie;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnCurrentFrameChangedDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }

        /// <summary>
        /// Matches only on the current-frame-changed delegate. Because the list is shared by all
        /// four events, removing this handler last also releases the connection point.
        /// </summary>
        public void remove_OnCurrentFrameChanged(_IFBPlayerEvents_OnCurrentFrameChangedEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers == null) return;

                int cnt = m_aEventSinkHelpers.Count;

                for (int index = 0; index < cnt; index++)
                {
                    _IFBPlayerEvents_SinkHelper rcwHelper = (_IFBPlayerEvents_SinkHelper)m_aEventSinkHelpers[index];

                    if (rcwHelper.m_OnCurrentFrameChangedDelegate != null &&
                        rcwHelper.m_OnCurrentFrameChangedDelegate.Equals(handler))
                    {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(rcwHelper.m_dwCookie);
                        if (cnt == 1)
                        {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// The cast throws InvalidCastException if container does not implement
        /// IConnectionPointContainer. No connection point is requested until the first handler is
        /// added.
        /// </summary>
        public _IFBPlayerEvents_EventProvider(Object container)
        {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        /// <summary>
        /// Calls UnadviseAll, then tells the garbage collector not to run this object's finalizer.
        /// </summary>
        public void Dispose()
        {
            UnadviseAll();
            GC.SuppressFinalize(this);
        }
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("4BA9089C-DDFC-4206-B937-74484B06D305")]
    [ComSourceInterfaces("RendaTra._IFBPlayerEvents\0\0")]
    public partial class FBPlayerClass : IFBPlayer, FBPlayer, _IFBPlayerEvents_Event
    {
        /// <summary>
        /// DispId values fix the dispatch identifiers that late-bound COM callers use. They are not
        /// contiguous, and changing one breaks callers that bind by that ID.
        /// </summary>
        [DispId(2)]
        public virtual partial bool LoadFile();
        [DispId(3)]
        public virtual partial bool Play();
        [DispId(16)]
        public virtual partial void FirstFrame();
        [DispId(17)]
        public virtual partial void LastFrame();
        [DispId(18)]
        public virtual partial void Stop();
        [DispId(19)]
        public virtual partial void UnloadFile();
        [DispId(20)]
        public virtual partial void GotoFrame([In] int frame);
        /// <summary>
        /// The string result is marshaled as a COM BSTR, as are the other string results and
        /// parameters marked BStr below.
        /// </summary>
        [DispId(29)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string GetMarkerText([In] int index);
        [DispId(30)]
        public virtual partial void GotoMarker([MarshalAs(UnmanagedType.BStr), In] string text);
        [DispId(31)]
        public virtual partial void GotoMarkerNum([In] int index);
        [DispId(33)]
        public virtual partial bool FrameWithMarker([In] int FrameNum);
        [DispId(34)]
        public virtual partial bool FrameWithPause([In] int FrameNum);
        [DispId(35)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string GetFrameMarkerText([In] int FrameNum);
        [DispId(36)]
        public virtual partial int GetMarkerFrameNum([In] int MarkerNum);
        [DispId(37)]
        public virtual partial void SetUserPause([In] int FrameNum, [In] int PauseID);
        [DispId(38)]
        public virtual partial void RemoveUserPause([In] int FrameNum);
        [DispId(39)]
        public virtual partial void RemoveUserPauses();
        [DispId(40)]
        public virtual partial bool FrameWithUserPause([In] int FrameNum);
        [DispId(41)]
        public virtual partial int GetFrameUserPauseId([In] int FrameNum);
        /// <summary>
        /// Window and device-context handles in these signatures are passed as 32-bit int values.
        /// </summary>
        [DispId(48)]
        public virtual partial void CreatePlayerWindow([In] int ParentWindow);
        [DispId(52)]
        public virtual partial bool CopyCurrentFrameBitmap([In] int hDC);
        [DispId(53)]
        public virtual partial bool GotoMarkerID([In] int ID);
        [DispId(54)]
        public virtual partial int GetMarkerID([In] int index);
        [DispId(60)]
        public virtual partial void UpdateSize();
        [DispId(61)]
        public virtual partial void CreateMarkersList();
        /// <summary>
        /// Returns its results through out parameters, including MethodResult in place of a return
        /// value.
        /// </summary>
        [DispId(62)]
        public virtual partial void GetMarkerInfoFromList([In] int index, out int ID, out int frame, [MarshalAs(UnmanagedType.BStr)] out string text, out bool MethodResult);
        [DispId(63)]
        public virtual partial void FreeMarkersList();
        [DispId(64)]
        public virtual partial void GetMarkersCountInList(out int count);
        /// <summary>
        /// Fills the device name, flags and four edge coordinates for the monitor at index through
        /// out parameters.
        /// </summary>
        [DispId(68)]
        public virtual partial void GetMonitorInfoA([In] int index, [MarshalAs(UnmanagedType.BStr)] out string DeviceName, out int Flags, out int Left, out int Top, out int Right, out int Bottom);
        [DispId(69)]
        public virtual partial void SetFullScreenMonitor([In] int index);
        [DispId(70)]
        public virtual partial void GetFullScreenMonitor(out int index);
        [DispId(71)]
        public virtual partial int GetMovieLengthFromFile([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// Returns success as a bool, and the frame's time as a 64-bit value plus a zone number
        /// through out parameters.
        /// </summary>
        [DispId(72)]
        public virtual partial bool GetFrameRealTime([In] int FrameNum, out long realtime_value, out int realtime_zone);
        /// <summary>
        /// Takes the same 64-bit time form that GetFrameRealTime produces.
        /// </summary>
        [DispId(73)]
        public virtual partial bool GotoFrameRealTime([In] long realtime_value);
        [DispId(74)]
        public virtual partial bool GetRealTimeZone(out int zone, out int daylight);
        [DispId(76)]
        public virtual partial void SetPlayerWindow([In] int HWND);
        [DispId(77)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string GetSDKVersion();
        [DispId(78)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual partial string GetVersion();
    }
}
