/*
 * Bridges COM connection-point events to .NET delegates. Each event provider wraps a container
 * object, looks up the connection point for its event interface GUID on the first subscription,
 * and for every added delegate creates a new sink helper, advises it and keeps it in a list with
 * its cookie. The component calls a helper through the event interface, and the helper forwards
 * the call to its one delegate when that delegate is set. Removing a delegate finds its helper by
 * delegate equality and unadvises it; when the list empties the connection point is released.
 * Every add and remove on a provider locks that provider.
 */
namespace MidaRa {
    using System;
    using System.Runtime.InteropServices;
    using System.Collections;
    
    
    /// <summary>
    /// FHidden marks the type as hidden in an exported type library, and ClassInterfaceType.None
    /// gives COM no class interface, so callers reach the object only through the interfaces it
    /// implements. This helper carries nothing but a connection cookie.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IFBMovieEvents_SinkHelper : IFBMovieEvents {
        
        /// <summary>
        /// Holds the cookie that Advise returns for this helper. It stays 0 until a provider
        /// advises the helper, and Unadvise needs the same value to disconnect it.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The constructor is internal, so only code in this assembly can create these sinks.
        /// </summary>
        internal IFBMovieEvents_SinkHelper() {
            this.m_dwCookie = 0;
        }
    }
    
    internal sealed partial class IFBMovieEvents_EventProvider : IFBMovieEvents_Event, IDisposable {
        
        /// <summary>
        /// The object passed to the constructor, viewed as a connection-point container. Init asks
        /// it for the connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Sink helpers registered through this provider. Init replaces it with a new empty list.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Connection point for IFBMovieEvents. It stays null until Init assigns the lookup result.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Looks up the connection point by the GUID of the IFBMovieEvents type and starts a new
        /// helper list. The ComTypes FindConnectionPoint reports a failed lookup as an exception,
        /// so after a failure both fields keep their earlier values.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmp;
            tmp = null;
            System.Guid tmpGuid;
            // Type.GUID gives the interface's GUID. It must match the IID the component uses for
            // this outgoing interface, or the container finds no connection point for it.
            tmpGuid = typeof(IFBMovieEvents).GUID;
            // The ComTypes signature takes the GUID by ref, which is why it is copied into a local
            // first.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out tmp);
            this.m_ConnectionPoint = tmp;
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// The cast throws InvalidCastException at once when container does not implement
        /// IConnectionPointContainer. A null container passes the cast and fails only when Init
        /// calls through it.
        /// </summary>
        public IFBMovieEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            // Invoking Object.Finalize through reflection dispatches to the most derived override
            // on this instance. Anything that override throws comes back wrapped in
            // TargetInvocationException, and in that case the SuppressFinalize call below is not
            // reached.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Stops the runtime from finalizing this instance a second time after the explicit
            // call above.
            GC.SuppressFinalize(this);
        }
    }
    
    /// <summary>
    /// Implements IFBEditorEvents so the component can call it through the connection point. Each
    /// helper that a provider creates has at most one delegate field set, the one for the event
    /// being added. Every other callback on that helper finds a null delegate and does nothing, or
    /// returns null or 0.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IFBEditorEvents_SinkHelper : IFBEditorEvents {
        
        /// <summary>
        /// The delegate fields are public so the provider can assign one after Advise. Each field
        /// stays null unless the matching add method stores a handler in it.
        /// </summary>
        public IFBEditorEvents_SetProgressorCaptionEventHandler m_SetProgressorCaptionDelegate;
        
        public IFBEditorEvents_GetProgressorCaptionEventHandler m_GetProgressorCaptionDelegate;
        
        public IFBEditorEvents_ProgressorEventEventHandler m_ProgressorEventDelegate;
        
        public IFBEditorEvents_ShowMessageEventHandler m_ShowMessageDelegate;
        
        public IFBEditorEvents_PlayEventEventHandler m_PlayEventDelegate;
        
        public IFBEditorEvents_PauseEventEventHandler m_PauseEventDelegate;
        
        public IFBEditorEvents_OnClickEventHandler m_OnClickDelegate;
        
        public IFBEditorEvents_OnMouseDownEventHandler m_OnMouseDownDelegate;
        
        public IFBEditorEvents_OnMouseMoveEventHandler m_OnMouseMoveDelegate;
        
        public IFBEditorEvents_OnMouseUpEventHandler m_OnMouseUpDelegate;
        
        public IFBEditorEvents_ShowDialogEventHandler m_ShowDialogDelegate;
        
        public IFBEditorEvents_OnStopEventHandler m_OnStopDelegate;
        
        public IFBEditorEvents_ProgressorEventExEventHandler m_ProgressorEventExDelegate;
        
        /// <summary>
        /// Set from Advise's out value by the provider. Remove passes it back to Unadvise to break
        /// exactly this helper's connection.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Forwards the caption only when a handler is set. Without one, the call is dropped and
        /// nothing reaches .NET code.
        /// </summary>
        public void SetProgressorCaption(string caption) {
            if ((this.m_SetProgressorCaptionDelegate != null)) {
                this.m_SetProgressorCaptionDelegate(caption);
              }
        }
        
        /// <summary>
        /// Returns the handler's string, or null when this helper has no handler for this event.
        /// That is the case for every helper that was created for a different event.
        /// </summary>
        public string GetProgressorCaption() {
            if ((this.m_GetProgressorCaptionDelegate != null)) {
                return this.m_GetProgressorCaptionDelegate();
              }
            else {
                return null;
            }
        }
        
        /// <summary>
        /// cancel is ref here but out for the handler. When a handler exists it must assign cancel.
        /// Without one, the value the component passed in goes back unchanged.
        /// </summary>
        public void ProgressorEvent(int Count, int current, ref bool cancel) {
            if ((this.m_ProgressorEventDelegate != null)) {
                this.m_ProgressorEventDelegate(Count, current, out cancel);
              }
        }
        
        /// <summary>
        /// EventResult follows the rule of cancel in ProgressorEvent. Without a handler the component gets
        /// back the value it passed.
        /// </summary>
        public void ShowMessage(string text, string caption, int type, ref int EventResult) {
            if ((this.m_ShowMessageDelegate != null)) {
                this.m_ShowMessageDelegate(text, caption, type, out EventResult);
              }
        }
        
        /// <summary>
        /// Forwards current first and Count second, the reverse of ProgressorEvent's order, so a
        /// handler written for one cannot be swapped in for the other without checking argument
        /// order.
        /// </summary>
        public void PlayEvent(int current, int Count) {
            if ((this.m_PlayEventDelegate != null)) {
                this.m_PlayEventDelegate(current, Count);
              }
        }
        
        /// <summary>
        /// DoPause follows the rule of cancel in ProgressorEvent. A handler must assign it, and
        /// without one it keeps its incoming value.
        /// </summary>
        public void PauseEvent(ref bool DoPause) {
            if ((this.m_PauseEventDelegate != null)) {
                this.m_PauseEventDelegate(out DoPause);
              }
        }
        
        /// <summary>
        /// Takes no arguments. With a null delegate the click is ignored by this helper.
        /// </summary>
        public void OnClick() {
            if ((this.m_OnClickDelegate != null)) {
                this.m_OnClickDelegate();
              }
        }
        
        /// <summary>
        /// Mouse buttons and the Shift, Alt and Ctrl states arrive as separate flags and are
        /// forwarded with x and y unchanged.
        /// </summary>
        public void OnMouseDown(bool mbLeft, bool mbRight, bool mbMiddle, bool ssShift, bool ssAlt, bool ssCtrl, int x, int y) {
            if ((this.m_OnMouseDownDelegate != null)) {
                this.m_OnMouseDownDelegate(mbLeft, mbRight, mbMiddle, ssShift, ssAlt, ssCtrl, x, y);
              }
        }
        
        /// <summary>
        /// A move carries only modifier flags and coordinates, with no button flags, unlike
        /// OnMouseDown and OnMouseUp.
        /// </summary>
        public void OnMouseMove(bool ssShift, bool ssAlt, bool ssCtrl, int x, int y) {
            if ((this.m_OnMouseMoveDelegate != null)) {
                this.m_OnMouseMoveDelegate(ssShift, ssAlt, ssCtrl, x, y);
              }
        }
        
        /// <summary>
        /// Has the same argument layout as OnMouseDown, so one method could serve as the target for
        /// both delegate types if their signatures line up.
        /// </summary>
        public void OnMouseUp(bool mbLeft, bool mbRight, bool mbMiddle, bool ssShift, bool ssAlt, bool ssCtrl, int x, int y) {
            if ((this.m_OnMouseUpDelegate != null)) {
                this.m_OnMouseUpDelegate(mbLeft, mbRight, mbMiddle, ssShift, ssAlt, ssCtrl, x, y);
              }
        }
        
        /// <summary>
        /// DontAskChecked is ref for the handler too, not out as above, so the handler sees the incoming
        /// value and may leave it as it is. Without a handler the result is 0 and DontAskChecked is not
        /// touched.
        /// </summary>
        public int ShowDialog(string Title, string text, string CheckboxText, int Options, ref bool DontAskChecked, bool StayOnTop) {
            if ((this.m_ShowDialogDelegate != null)) {
                return this.m_ShowDialogDelegate(Title, text, CheckboxText, Options, ref DontAskChecked, StayOnTop);
              }
            else {
                return 0;
            }
        }
        
        /// <summary>
        /// EndOfMovie is passed straight through to the handler.
        /// </summary>
        public void OnStop(bool EndOfMovie) {
            if ((this.m_OnStopDelegate != null)) {
                this.m_OnStopDelegate(EndOfMovie);
              }
        }
        
        /// <summary>
        /// cancel follows the same rule as in ProgressorEvent, and id is forwarded unchanged.
        /// </summary>
        public void ProgressorEventEx(int Count, int current, ref bool cancel, FBProgressorEventIDs id) {
            if ((this.m_ProgressorEventExDelegate != null)) {
                this.m_ProgressorEventExDelegate(Count, current, out cancel, id);
              }
        }
        
        /// <summary>
        /// Sets every field explicitly to its default. The provider fills in the cookie and one
        /// delegate after constructing the helper.
        /// </summary>
        internal IFBEditorEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_SetProgressorCaptionDelegate = null;
            this.m_GetProgressorCaptionDelegate = null;
            this.m_ProgressorEventDelegate = null;
            this.m_ShowMessageDelegate = null;
            this.m_PlayEventDelegate = null;
            this.m_PauseEventDelegate = null;
            this.m_OnClickDelegate = null;
            this.m_OnMouseDownDelegate = null;
            this.m_OnMouseMoveDelegate = null;
            this.m_OnMouseUpDelegate = null;
            this.m_ShowDialogDelegate = null;
            this.m_OnStopDelegate = null;
            this.m_ProgressorEventExDelegate = null;
        }
    }
    
    internal sealed partial class IFBEditorEvents_EventProvider : IFBEditorEvents_Event, IDisposable {
        
        /// <summary>
        /// The container given to the constructor. Only Init uses it, to look up the
        /// IFBEditorEvents connection point, which happens again after the last handler is removed.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// One entry per added handler, in the order they were added. It is null before the first
        /// add and after the last handler is removed, and every remove method tests for that null.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Shared by helpers for all thirteen events. It is null until the first add and again
        /// after the last remove, and every add method treats null as the cue to call Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Called only from add methods while they hold the lock on this provider, so two threads
        /// cannot both run the lookup and replace each other's list.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tmp;
            tmp = null;
            System.Guid tmpGuid;
            // The GUID identifies IFBEditorEvents, the interface the sink helpers implement, so
            // the component calls them through the matching connection point.
            tmpGuid = typeof(IFBEditorEvents).GUID;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out tmp);
            this.m_ConnectionPoint = tmp;
            // Init runs only while m_ConnectionPoint is null, and the list is null then too (before
            // the first add, after the last remove), so replacing the list drops no registrations.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// Subscribes one handler. Under the lock it makes sure the connection point exists,
        /// advises a new helper, then records the cookie and the delegate and keeps the helper in
        /// the list. Adding the same delegate twice creates two helpers and two connections, so the
        /// handler runs twice for each event.
        /// </summary>
        public void add_SetProgressorCaption(IFBEditorEvents_SetProgressorCaptionEventHandler value) {
            // Locking on this instance serializes every add and remove of every event, because all
            // of them lock the same object. The finally block releases the lock even when Init or
            // Advise throws.
            System.Threading.Monitor.Enter(this);
            try {
                // True on the first add, and on the first add after a remove emptied the list.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                // Advise hands the helper to the component and returns the cookie for this
                // connection. If Advise throws, the helper is never stored, finally releases the
                // lock, and the connection point found by Init stays set.
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                // The delegate is stored after Advise. An event that the component fires in
                // between reaches a helper whose delegate is still null, and that event is
                // ignored.
                sinkHelper.m_SetProgressorCaptionDelegate = value;
                // A helper is listed only after Advise succeeds, so every listed helper has a
                // cookie that Unadvise can use.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes the first helper whose SetProgressorCaption delegate equals value, then
        /// stops. Nothing happens when the list is null or empty or no helper matches, including
        /// when value was never added.
        /// </summary>
        public void remove_SetProgressorCaption(IFBEditorEvents_SetProgressorCaptionEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        // The condition is always true. The loop ends only through one of the two
                        // break statements: after a match, or after checking index helperCount -
                        // 1.
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Delegate.Equals compares target and method, so a new delegate built
                            // from the same method on the same object matches the one added
                            // earlier. Helpers made for other events have this field null and are
                            // skipped, and a null value never matches.
                            if (((sinkHelper.m_SetProgressorCaptionDelegate != null) 
                                        && (sinkHelper.m_SetProgressorCaptionDelegate.Equals(value)))) {
                                // The break right after this removal keeps the loop from reading
                                // indices that RemoveAt has shifted down by one.
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // helperCount was read before RemoveAt, so 1 here means the list
                                // is now empty. Example: with two helpers, removing either one
                                // sees helperCount 2 and keeps the connection point; removing the
                                // one that remains later sees 1 and releases it.
                                if ((helperCount == 1)) {
                                    // ReleaseComObject drops the runtime callable wrapper's
                                    // reference to the connection point. It is guarded by
                                    // IsComObject because ReleaseComObject accepts only COM
                                    // wrappers.
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    // Nulling both fields returns the provider to its starting
                                    // state, so the next add of any event calls Init again.
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            // Worked trace: with list [P, Q] and value matching neither, i=0 fails
                            // the match and 0 != 1, so the loop continues; i=1 fails and 1 == 1,
                            // so the loop breaks without changing anything.
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same steps as add_SetProgressorCaption, storing value in the GetProgressorCaption slot.
        /// Each helper made here returns its handler's string when the component asks it for a
        /// caption.
        /// </summary>
        public void add_GetProgressorCaption(IFBEditorEvents_GetProgressorCaptionEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_GetProgressorCaptionDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// The same search as remove_SetProgressorCaption, keyed on the GetProgressorCaption field.
        /// Each call removes only the first equal delegate.
        /// </summary>
        public void remove_GetProgressorCaption(IFBEditorEvents_GetProgressorCaptionEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_GetProgressorCaptionDelegate != null) 
                                        && (sinkHelper.m_GetProgressorCaptionDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for ProgressorEvent. The lock covers registration only; calls that the
        /// component later makes into the helper reach the delegate with no locking in this code.
        /// </summary>
        public void add_ProgressorEvent(IFBEditorEvents_ProgressorEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_ProgressorEventDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one ProgressorEvent registration. Example: if the same handler was added twice,
        /// the list holds two helpers with equal delegates; the first call removes the earlier one,
        /// and a second call is needed for the other.
        /// </summary>
        public void remove_ProgressorEvent(IFBEditorEvents_ProgressorEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_ProgressorEventDelegate != null) 
                                        && (sinkHelper.m_ProgressorEventDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // The connection point is released only when this removal empties
                                // the list. While helpers for other events are still listed, they
                                // keep the shared connection point alive.
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for ShowMessage. All events share one connection point and one list, so
        /// this helper is advised alongside the helpers for every other event.
        /// </summary>
        public void add_ShowMessage(IFBEditorEvents_ShowMessageEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_ShowMessageDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes the first ShowMessage helper equal to value and unadvises it with the
        /// cookie it received at add time.
        /// </summary>
        public void remove_ShowMessage(IFBEditorEvents_ShowMessageEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_ShowMessageDelegate != null) 
                                        && (sinkHelper.m_ShowMessageDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // The cookie passed here is the one Advise returned for this
                                // helper, so only that one connection is removed.
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for PlayEvent by the same lookup, advise and store sequence that every
        /// add method uses.
        /// </summary>
        public void add_PlayEvent(IFBEditorEvents_PlayEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_PlayEventDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest PlayEvent helper holding a delegate equal to value. Helpers added
        /// for other events are skipped because their PlayEvent field is null.
        /// </summary>
        public void remove_PlayEvent(IFBEditorEvents_PlayEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_PlayEventDelegate != null) 
                                        && (sinkHelper.m_PlayEventDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for PauseEvent. Each helper created here lets its handler set DoPause
        /// for the component.
        /// </summary>
        public void add_PauseEvent(IFBEditorEvents_PauseEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_PauseEventDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one PauseEvent registration. If it was the last helper of any kind, the
        /// connection point is released too.
        /// </summary>
        public void remove_PauseEvent(IFBEditorEvents_PauseEventEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_PauseEventDelegate != null) 
                                        && (sinkHelper.m_PauseEventDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for OnClick. A separate helper and a separate connection are created
        /// even when other events are already subscribed.
        /// </summary>
        public void add_OnClick(IFBEditorEvents_OnClickEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_OnClickDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first OnClick helper whose delegate equals value. With an empty or null
        /// list, the method returns without touching the connection point.
        /// </summary>
        public void remove_OnClick(IFBEditorEvents_OnClickEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_OnClickDelegate != null) 
                                        && (sinkHelper.m_OnClickDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for OnMouseDown. The helper forwards button flags, modifier flags and
        /// coordinates to it.
        /// </summary>
        public void add_OnMouseDown(IFBEditorEvents_OnMouseDownEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_OnMouseDownDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnMouseDown registration, searching in add order and stopping at the first
        /// equal delegate.
        /// </summary>
        public void remove_OnMouseDown(IFBEditorEvents_OnMouseDownEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_OnMouseDownDelegate != null) 
                                        && (sinkHelper.m_OnMouseDownDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for OnMouseMove. Each helper created here passes the modifier flags and
        /// coordinates to value.
        /// </summary>
        public void add_OnMouseMove(IFBEditorEvents_OnMouseMoveEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_OnMouseMoveDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnMouseMove registration. A value that was never added leaves the list and
        /// the connection point unchanged.
        /// </summary>
        public void remove_OnMouseMove(IFBEditorEvents_OnMouseMoveEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_OnMouseMoveDelegate != null) 
                                        && (sinkHelper.m_OnMouseMoveDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for OnMouseUp with its own helper and cookie.
        /// </summary>
        public void add_OnMouseUp(IFBEditorEvents_OnMouseUpEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_OnMouseUpDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest OnMouseUp helper equal to value and unadvises its cookie.
        /// </summary>
        public void remove_OnMouseUp(IFBEditorEvents_OnMouseUpEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_OnMouseUpDelegate != null) 
                                        && (sinkHelper.m_OnMouseUpDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for ShowDialog. The int returned to the component comes from this
        /// handler; a helper made for another event returns 0 for that call.
        /// </summary>
        public void add_ShowDialog(IFBEditorEvents_ShowDialogEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_ShowDialogDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one ShowDialog registration. Because the lock is the same for all events, this
        /// cannot overlap an add or remove of any other event on this provider.
        /// </summary>
        public void remove_ShowDialog(IFBEditorEvents_ShowDialogEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_ShowDialogDelegate != null) 
                                        && (sinkHelper.m_ShowDialogDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for OnStop. The helper passes EndOfMovie through to it.
        /// </summary>
        public void add_OnStop(IFBEditorEvents_OnStopEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_OnStopDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first OnStop helper equal to value. When it is the only helper left, the
        /// wrapper for the connection point is released and both fields are reset to null.
        /// </summary>
        public void remove_OnStop(IFBEditorEvents_OnStopEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_OnStopDelegate != null) 
                                        && (sinkHelper.m_OnStopDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Registers value for ProgressorEventEx. The helper forwards Count, current, cancel and
        /// the FBProgressorEventIDs value to it.
        /// </summary>
        public void add_ProgressorEventEx(IFBEditorEvents_ProgressorEventExEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                IFBEditorEvents_SinkHelper sinkHelper;
                sinkHelper = new IFBEditorEvents_SinkHelper();
                int tmpCookie;
                this.m_ConnectionPoint.Advise(sinkHelper, out tmpCookie);
                sinkHelper.m_dwCookie = tmpCookie;
                sinkHelper.m_ProgressorEventExDelegate = value;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one ProgressorEventEx registration, following the same search and release rules
        /// as the other remove methods.
        /// </summary>
        public void remove_ProgressorEventEx(IFBEditorEvents_ProgressorEventExEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int helperCount;
                    helperCount = this.m_aEventSinkHelpers.Count;
                    int i;
                    i = 0;
                    if ((0 < helperCount)) {
                        for (; (true 
                                    && true); i = (i + 1)) {
                            IFBEditorEvents_SinkHelper sinkHelper;
                            sinkHelper = ((IFBEditorEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((sinkHelper.m_ProgressorEventExDelegate != null) 
                                        && (sinkHelper.m_ProgressorEventExDelegate.Equals(value)))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if ((helperCount == 1)) {
                                    if (System.Runtime.InteropServices.Marshal.IsComObject(this.m_ConnectionPoint)) System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            if ((i == (helperCount - 1))) {
                                break;
                            }
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Only stores the container. Nothing is looked up or advised until the first add method
        /// runs.
        /// </summary>
        public IFBEditorEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Because Finalize is invoked through reflection, anything it throws arrives wrapped in
        /// TargetInvocationException, and SuppressFinalize is then skipped.
        /// </summary>
        public void Dispose() {
            // This calls Object.Finalize on this instance through reflection, then suppresses
            // finalization so the runtime does not finalize it later. The call reaches the
            // finalizer, which unadvises every helper still connected.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
    
    /// <summary>
    /// Has the same COM visibility attributes as the movie sink helper and, like it, holds only a
    /// connection cookie.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IFBListEvents_SinkHelper : IFBListEvents {
        
        /// <summary>
        /// Receives the Advise cookie once a provider connects this helper; until then it stays 0.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The internal constructor limits creation to this assembly and starts the cookie at 0.
        /// </summary>
        internal IFBListEvents_SinkHelper() {
            this.m_dwCookie = 0;
        }
    }
}
