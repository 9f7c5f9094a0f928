/*
 * Delegate matching OnCurrentFrameChanged; handlers receive the frame number.
 */
namespace RendaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _IFBPlayerEvents_OnCurrentFrameChangedEventHandler([In] int frame);
}
