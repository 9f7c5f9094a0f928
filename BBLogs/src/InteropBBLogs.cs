/*
 * Declares the COM interop surface of a logging component and connects its outgoing callbacks to
 * ordinary .NET events. IFBLog is the incoming interface, with three string logging calls and a
 * pointer query. IFBLogEvents is the dispatch source interface the component calls back through.
 * When a handler is added, IFBLogEvents_EventProvider finds the component's connection point for
 * IFBLogEvents and registers a fresh IFBLogEvents_SinkHelper that forwards each callback to that
 * handler. The connection point and sink list are created on the first subscription; removing the
 * last sink releases them, and the next subscription creates them again.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
using System.Threading;
namespace BBLogs{



	/// <summary>
	/// An IUnknown-based interface is called by vtable slot, not by name, so the order of these
	/// four methods must match the native layout exactly; reordering them would route calls to the
	/// wrong method.
	/// </summary>
	[System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown), System.Runtime.InteropServices.Guid("E31FAF17-7139-4213-B37D-2DDF17CD34FA"), System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
	public interface IFBLog
	{
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void AddInfo([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void AddError([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void AddWarning([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		/// <summary>
		/// The int is marshaled both in and out through the same reference, so the caller's initial
		/// value reaches the callee and is overwritten by whatever the callee writes back.
		/// </summary>
		[System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void GetObjectPointer([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.In] ref int ppointer);
	}
	/// <summary>
	/// A dispatch interface is invoked by DispId, so the source fires these methods through IDs 1
	/// to 3; changing an ID breaks delivery even if the name stays the same.
	/// </summary>
	[System.Runtime.InteropServices.ComImport, System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch), System.Runtime.InteropServices.Guid("2927A153-9237-4EE6-B511-79A63A2FA916"), System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
	public interface IFBLogEvents
	{
		[System.Runtime.InteropServices.DispId(1), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void LogInfo([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		[System.Runtime.InteropServices.DispId(2), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void LogWarning([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		[System.Runtime.InteropServices.DispId(3), System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
		void LogError([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
	}
	/// <summary>
	/// Each instance is advised for exactly one handler, so only one of its three delegate fields
	/// is ever set and the other two stay null.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	public sealed class IFBLogEvents_SinkHelper : IFBLogEvents
	{
		// Fields
		public IFBLogEvents_LogInfoEventHandler m_LogInfoDelegate;
		public IFBLogEvents_LogWarningEventHandler m_LogWarningDelegate;
		public IFBLogEvents_LogErrorEventHandler m_LogErrorDelegate;
		/// <summary>
		/// Cookie returned by Advise; the provider passes it back to Unadvise to detach this
		/// particular sink.
		/// </summary>
		public int m_dwCookie;

		// Methods
		public void LogInfo(string logstr)
		{
			// The source calls every event method on every advised sink, so a sink created for
			// LogWarning or LogError gets LogInfo calls too and ignores them here.
			if (this.m_LogInfoDelegate != null)
			{
				this.m_LogInfoDelegate(logstr);
			}
		}

		public void LogWarning(string logstr)
		{
			if (this.m_LogWarningDelegate != null)
			{
				this.m_LogWarningDelegate(logstr);
			}
		}

		public void LogError(string logstr)
		{
			if (this.m_LogErrorDelegate != null)
			{
				this.m_LogErrorDelegate(logstr);
			}
		}

		// Constructors
		internal IFBLogEvents_SinkHelper()
		{
			// The constructor is internal, so sinks can only be built inside this assembly, and
			// the provider fills in the cookie and one delegate after Advise.
			this.m_dwCookie = 0;
			this.m_LogInfoDelegate = null;
			this.m_LogWarningDelegate = null;
			this.m_LogErrorDelegate = null;
		}
	}



	/// <summary>
	/// The managed event surface, hidden from COM; clients subscribe with += and -= instead of
	/// handling connection points themselves.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
	public interface IFBLogEvents_Event
	{
		// Events
		event IFBLogEvents_LogErrorEventHandler LogError;
		event IFBLogEvents_LogInfoEventHandler LogInfo;
		event IFBLogEvents_LogWarningEventHandler LogWarning;
	}
	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void IFBLogEvents_LogErrorEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);

	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void IFBLogEvents_LogInfoEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);

	[System.Runtime.InteropServices.ComVisible(false)]
	public delegate void IFBLogEvents_LogWarningEventHandler([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
	internal sealed partial class IFBLogEvents_EventProvider : IFBLogEvents_Event, IDisposable
	{
		// Fields
		private IConnectionPointContainer m_ConnectionPointContainer;
		/// <summary>
		/// Advised sinks for all three events share this list; it is null before Init and again
		/// after the last sink is removed.
		/// </summary>
		private ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// A null value here means "not connected", which is what makes every add accessor call
		/// Init.
		/// </summary>
		private IConnectionPoint m_ConnectionPoint;

		// Methods
		private void Init()
		{
			// Needs the container set by the constructor; asks it for the connection point keyed
			// by the IFBLogEvents GUID and starts an empty sink list.
			IConnectionPoint ppCP = null;
			Guid riid = typeof(IFBLogEvents).GUID;
			this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			this.m_ConnectionPoint = ppCP;
			this.m_aEventSinkHelpers = new ArrayList();
		}

		public event IFBLogEvents_LogInfoEventHandler LogInfo
		{
			add
			{
				// Locking on the provider serializes all add and remove accessors, so Init, Advise
				// and list updates never interleave; the finally block releases the lock even if
				// Advise throws.
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					IFBLogEvents_SinkHelper sink = new IFBLogEvents_SinkHelper();
					int pdwCookie = 0;
					// Advise runs before the sink is stored, so if it throws nothing is added to
					// the list. Adding the same handler twice creates two sinks with two cookies,
					// and each removal detaches only one of them.
					this.m_ConnectionPoint.Advise(sink, out pdwCookie);
					sink.m_dwCookie = pdwCookie;
					sink.m_LogInfoDelegate = value;
					this.m_aEventSinkHelpers.Add(sink);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						// The count is taken before removal, and the loop breaks right after
						// RemoveAt, so the index is never used on the shortened list.
						int count = this.m_aEventSinkHelpers.Count;
						for(int i = 0; i < count; ++i)
						{
							IFBLogEvents_SinkHelper helper = (IFBLogEvents_SinkHelper) this.m_aEventSinkHelpers[i];
							// Delegate equality matches the same target and method, and only the
							// first matching sink is removed.
							if ((helper.m_LogInfoDelegate != null) && helper.m_LogInfoDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(i);
								this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								// A count of 1 or less means the removed sink was the last one in
								// the shared list. For example, with one LogInfo sink and one
								// LogError sink, removing the LogInfo handler sees a count of 2
								// and keeps the connection. Removing the last sink releases the
								// connection point and nulls both fields, so the next add calls
								// Init again.
								if (count <= 1)
								{
									Marshal.ReleaseComObject(this.m_ConnectionPoint);
									this.m_ConnectionPoint = null;
									this.m_aEventSinkHelpers = null;
								}
								break;
							}
					     }
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Follows the same subscribe and unsubscribe steps as LogInfo, but stores the handler in
		/// m_LogWarningDelegate and matches removals against that field.
		/// </summary>
		public event IFBLogEvents_LogWarningEventHandler LogWarning
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					IFBLogEvents_SinkHelper sink = new IFBLogEvents_SinkHelper();
					int pdwCookie = 0;
					this.m_ConnectionPoint.Advise(sink, out pdwCookie);
					sink.m_dwCookie = pdwCookie;
					sink.m_LogWarningDelegate = value;
					this.m_aEventSinkHelpers.Add(sink);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int count = this.m_aEventSinkHelpers.Count;
						for(int i = 0; i < count; ++i)
						{
							IFBLogEvents_SinkHelper helper = (IFBLogEvents_SinkHelper) this.m_aEventSinkHelpers[i];
							if ((helper.m_LogWarningDelegate != null) && helper.m_LogWarningDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(i);
								this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(this.m_ConnectionPoint);
									this.m_ConnectionPoint = null;
									this.m_aEventSinkHelpers = null;
								}
								break;
							}
					     }
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		/// <summary>
		/// Follows the same steps as LogInfo and LogWarning, using m_LogErrorDelegate.
		/// </summary>
		public event IFBLogEvents_LogErrorEventHandler LogError
		{
			add
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_ConnectionPoint == null)
					{
						this.Init();
					}
					IFBLogEvents_SinkHelper sink = new IFBLogEvents_SinkHelper();
					int pdwCookie = 0;
					this.m_ConnectionPoint.Advise(sink, out pdwCookie);
					sink.m_dwCookie = pdwCookie;
					sink.m_LogErrorDelegate = value;
					this.m_aEventSinkHelpers.Add(sink);
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
			remove
			{
				Monitor.Enter(this);
				try
				{
					if (this.m_aEventSinkHelpers != null)
					{
						int count = this.m_aEventSinkHelpers.Count;
						for(int i = 0; i < count; ++i)
						{
							IFBLogEvents_SinkHelper helper = (IFBLogEvents_SinkHelper) this.m_aEventSinkHelpers[i];
							if ((helper.m_LogErrorDelegate != null) && helper.m_LogErrorDelegate.Equals(value))
							{
								this.m_aEventSinkHelpers.RemoveAt(i);
								this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
								if (count <= 1)
								{
									Marshal.ReleaseComObject(this.m_ConnectionPoint);
									this.m_ConnectionPoint = null;
									this.m_aEventSinkHelpers = null;
								}
								break;
							}
					     }
					}
				}
				finally
				{
					Monitor.Exit(this);
				}
			}
		}

		// Constructors
		public IFBLogEvents_EventProvider(object eventSource)
		{
			// The cast throws if the source does not implement IConnectionPointContainer; no
			// connection point is looked up until the first handler is added.
			this.m_ConnectionPointContainer = (IConnectionPointContainer)eventSource;
		}

		// Implementation
		public void Dispose()
		{
			// Detaching the sinks runs through UnadviseAll, and suppressing finalization
			// afterwards stops the finalizer from repeating the teardown.
			this.UnadviseAll();
			GC.SuppressFinalize(this);
		}
	}




	[System.Runtime.InteropServices.Guid("2AE289F8-4649-4A07-BD3A-57086BBCBA39"), System.Runtime.InteropServices.ComSourceInterfaces(typeof(IFBLogEvents)), System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public partial class FBLogClass : IFBLog, FBLog, IFBLogEvents_Event
	{
		// Methods
		public virtual partial void AddInfo([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		
		/// <summary>
		/// Declared with the same BSTR in-only marshaling as IFBLog, so the class signatures line
		/// up with the interface methods they implement.
		/// </summary>
		public virtual partial void AddError([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		
		public virtual partial void AddWarning([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr), System.Runtime.InteropServices.In] string logstr);
		
		public virtual partial void GetObjectPointer([System.Runtime.InteropServices.Out, System.Runtime.InteropServices.In] ref int ppointer);

		// Events
		public virtual partial event IFBLogEvents_LogErrorEventHandler LogError;

		/// <summary>
		/// These events implement IFBLogEvents_Event, and ComSourceInterfaces names IFBLogEvents as
		/// the class's outgoing interface for COM clients.
		/// </summary>
		public virtual partial event IFBLogEvents_LogInfoEventHandler LogInfo;

		public virtual partial event IFBLogEvents_LogWarningEventHandler LogWarning;
	}
}
