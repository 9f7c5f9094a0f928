/*
 * Receives events from the player COM object through the RendaTra._IFBPlayerEvents sink interface
 * and forwards each one to the owning AxFBPlayer wrapper. Each callback packs its integer
 * arguments into a small argument object with public fields. It then calls the matching RaiseOnOn
 * method on the parent, passing the parent itself as the sender. The delegate types at the end
 * give handlers a (sender, args) signature over those argument objects.
 */
namespace AxRendaTra
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    
    /// <summary>
    ///Support for binding events from the source COM class.
    ///</summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    public class AxFBPlayerEventMulticaster : RendaTra._IFBPlayerEvents
    {
        
        /// <summary>
        /// The wrapper that every callback forwards to; it is set once in the constructor and never
        /// null-checked, so a null parent makes each callback throw NullReferenceException.
        /// </summary>
        private AxFBPlayer parent;
        
        // Constructor:
        public AxFBPlayerEventMulticaster(AxFBPlayer parent)
        {
            this.parent = parent;
        }
        
        // Event handlers:
        public virtual void OnLoading(int loaded, int total)
        {
            _IFBPlayerEvents_OnLoadingEvent e = new _IFBPlayerEvents_OnLoadingEvent(loaded, total);
            // The sender is the parent rather than this multicaster, so handlers see the wrapper
            // control as the event source.
            this.parent.RaiseOnOnLoading(this.parent, e);
        }

        public virtual void OnPause(int frameNum)
        {
            _IFBPlayerEvents_OnPauseEvent e = new _IFBPlayerEvents_OnPauseEvent(frameNum);
            this.parent.RaiseOnOnPause(this.parent, e);
        }

        public virtual void OnFrameWithObject(int frame)
        {
            _IFBPlayerEvents_OnFrameWithObjectEvent e = new _IFBPlayerEvents_OnFrameWithObjectEvent(frame);
            this.parent.RaiseOnOnFrameWithObject(this.parent, e);
        }

        public virtual void OnCurrentFrameChanged(int frame)
        {
            _IFBPlayerEvents_OnCurrentFrameChangedEvent e = new _IFBPlayerEvents_OnCurrentFrameChangedEvent(frame);
            this.parent.RaiseOnOnCurrentFrameChanged(this.parent, e);
        }
    }
    
    /// <summary>
    ///OnLoading Event Arguments
    ///</summary>
    public class _IFBPlayerEvents_OnLoadingEvent
    {
        
        /// <summary>
        /// Values are stored exactly as received from the COM event, and nothing checks that loaded
        /// stays within total; a progress fraction such as 30 of 120 = 0.25 needs its own guard
        /// against total being zero.
        /// </summary>
        public int loaded;
        
        public int total;
        
        public _IFBPlayerEvents_OnLoadingEvent(int loaded, int total)
        {
            this.loaded = loaded;
            this.total = total;
        }
    }
    
    /// <summary>
    ///OnPause Event Arguments
    ///</summary>
    public class _IFBPlayerEvents_OnPauseEvent
    {
        
        public int frameNum;
        
        public _IFBPlayerEvents_OnPauseEvent(int frameNum)
        {
            this.frameNum = frameNum;
        }
    }
    
    /// <summary>
    ///OnFrameWithObject Event Arguments
    ///</summary>
    public class _IFBPlayerEvents_OnFrameWithObjectEvent
    {
        
        public int frame;
        
        public _IFBPlayerEvents_OnFrameWithObjectEvent(int frame)
        {
            this.frame = frame;
        }
    }
    
    /// <summary>
    ///OnCurrentFrameChanged Event Arguments
    ///</summary>
    public class _IFBPlayerEvents_OnCurrentFrameChangedEvent
    {
        
        /// <summary>
        /// Has the same shape as the OnFrameWithObject arguments but is a separate type, so each
        /// event keeps its own handler delegate.
        /// </summary>
        public int frame;
        
        public _IFBPlayerEvents_OnCurrentFrameChangedEvent(int frame)
        {
            this.frame = frame;
        }
    }
    
    /// <summary>
    ///OnLoading Event Handler
    ///</summary>
    public delegate void _IFBPlayerEvents_OnLoadingEventHandler(object sender, _IFBPlayerEvents_OnLoadingEvent e);
    
    /// <summary>
    ///OnPause Event Handler
    ///</summary>
    public delegate void _IFBPlayerEvents_OnPauseEventHandler(object sender, _IFBPlayerEvents_OnPauseEvent e);
    
    /// <summary>
    ///OnFrameWithObject Event Handler
    ///</summary>
    public delegate void _IFBPlayerEvents_OnFrameWithObjectEventHandler(object sender, _IFBPlayerEvents_OnFrameWithObjectEvent e);
    
    /// <summary>
    ///OnCurrentFrameChanged Event Handler
    ///</summary>
    public delegate void _IFBPlayerEvents_OnCurrentFrameChangedEventHandler(object sender, _IFBPlayerEvents_OnCurrentFrameChangedEvent e);
}
