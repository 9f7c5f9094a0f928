/*
 * Maps the COM source interface _IFBPlayerEvents onto four .NET events. The ComEventInterface
 * attribute names the provider class that handles each add and remove, and ComVisible(false) keeps
 * this interface out of COM's view.
 */
namespace RendaTra
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The player's events as .NET events; _IFBPlayerEvents_EventProvider connects their handlers.
    /// </summary>
    [ComEventInterface(typeof(_IFBPlayerEvents), typeof(_IFBPlayerEvents_EventProvider)), TypeLibType((short) 0x10)]
    [ComVisible(false)]
    public interface _IFBPlayerEvents_Event
    {
        event _IFBPlayerEvents_OnLoadingEventHandler OnLoading;
        event _IFBPlayerEvents_OnPauseEventHandler OnPause;
        event _IFBPlayerEvents_OnFrameWithObjectEventHandler OnFrameWithObject;
        event _IFBPlayerEvents_OnCurrentFrameChangedEventHandler OnCurrentFrameChanged;
    }
}
