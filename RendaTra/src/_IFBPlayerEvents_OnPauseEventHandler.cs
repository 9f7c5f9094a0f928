/*
 * Delegate matching OnPause; handlers receive its FrameNum argument.
 */
namespace RendaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _IFBPlayerEvents_OnPauseEventHandler([In] int FrameNum);
}
