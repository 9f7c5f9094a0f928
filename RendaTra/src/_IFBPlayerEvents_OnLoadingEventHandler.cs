/*
 * Delegate matching OnLoading; handlers receive the Loaded and Total counts.
 */
namespace RendaTra
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public delegate void _IFBPlayerEvents_OnLoadingEventHandler([In] int Loaded, [In] int Total);
}
