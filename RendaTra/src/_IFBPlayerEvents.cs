/*
 * Declares the COM player's outgoing event interface. A managed object implementing it can be
 * attached as a sink, and the player then calls these methods through IDispatch.
 */
namespace RendaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Because the interface is IDispatch-only, calls arrive by DispId, so the DispIds must match
    /// and member order does not matter.
    /// </summary>
    [Guid("C7E27F2B-9B3B-42E4-A283-DE0430E0ED7E"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), TypeLibType((short) 0x1000)]
    [ComImport]
    public interface _IFBPlayerEvents
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        void OnLoading([In] int Loaded, [In] int Total);
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        void OnPause([In] int FrameNum);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void OnFrameWithObject([In] int frame);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void OnCurrentFrameChanged([In] int frame);
    }
}
