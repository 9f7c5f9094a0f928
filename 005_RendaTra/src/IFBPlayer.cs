namespace RendaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM interop view of the player object; each member binds by its DispId, so renaming a method
    /// is harmless but changing a DispId or parameter order breaks the call.
    /// </summary>
    [Guid("EC58BAD0-5AA8-4DD1-AD48-1BE097563266"), TypeLibType((short) 0x1040)]
    [ComImport]
    public interface IFBPlayer
    {
        /// <summary>
        /// Returns false when loading fails; the method takes no file name, so the file to load
        /// must already be known to the player.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        bool LoadFile();
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        bool Play();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x10)]
        void FirstFrame();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11)]
        void LastFrame();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
        void Stop();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13)]
        void UnloadFile();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(20)]
        void GotoFrame([In] int frame);
        /// <summary>
        /// Strings cross as BSTR and arrive as managed strings; the player allocates them and the
        /// marshaller frees them.
        /// </summary>
        [DispId(0x1d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetMarkerText([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(30)]
        void GotoMarker([In, MarshalAs(UnmanagedType.BStr)] string text);
        [DispId(0x1f), MethodImpl(MethodImplOptions.InternalCall)]
        void GotoMarkerNum([In] int index);
        [DispId(0x21), MethodImpl(MethodImplOptions.InternalCall)]
        bool FrameWithMarker([In] int FrameNum);
        [DispId(0x22), MethodImpl(MethodImplOptions.InternalCall)]
        bool FrameWithPause([In] int FrameNum);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x23)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetFrameMarkerText([In] int FrameNum);
        [DispId(0x24), MethodImpl(MethodImplOptions.InternalCall)]
        int GetMarkerFrameNum([In] int MarkerNum);
        /// <summary>
        /// PauseID is stored with the frame and read back by GetFrameUserPauseId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x25)]
        void SetUserPause([In] int FrameNum, [In] int PauseID);
        [DispId(0x26), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveUserPause([In] int FrameNum);
        [DispId(0x27), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveUserPauses();
        [DispId(40), MethodImpl(MethodImplOptions.InternalCall)]
        bool FrameWithUserPause([In] int FrameNum);
        [DispId(0x29), MethodImpl(MethodImplOptions.InternalCall)]
        int GetFrameUserPauseId([In] int FrameNum);
        /// <summary>
        /// Window and device handles are passed as 32-bit ints, so a handle value wider than 32
        /// bits cannot be passed.
        /// </summary>
        [DispId(0x30), MethodImpl(MethodImplOptions.InternalCall)]
        void CreatePlayerWindow([In] int ParentWindow);
        [DispId(0x34), MethodImpl(MethodImplOptions.InternalCall)]
        bool CopyCurrentFrameBitmap([In] int hDC);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x35)]
        bool GotoMarkerID([In] int ID);
        [DispId(0x36), MethodImpl(MethodImplOptions.InternalCall)]
        int GetMarkerID([In] int index);
        [DispId(60), MethodImpl(MethodImplOptions.InternalCall)]
        void UpdateSize();
        /// <summary>
        /// Call CreateMarkersList first, then read with GetMarkersCountInList and
        /// GetMarkerInfoFromList, and release with FreeMarkersList.
        /// </summary>
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void CreateMarkersList();
        /// <summary>
        /// Success comes back through the MethodResult out parameter rather than a return value.
        /// </summary>
        [DispId(0x3e), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMarkerInfoFromList([In] int index, out int ID, out int frame, [MarshalAs(UnmanagedType.BStr)] out string text, out bool MethodResult);
        [DispId(0x3f), MethodImpl(MethodImplOptions.InternalCall)]
        void FreeMarkersList();
        [DispId(0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMarkersCountInList(out int count);
        /// <summary>
        /// Monitor bounds come back as Left, Top, Right and Bottom edges, so width is Right minus
        /// Left, for example 1920 minus 0 gives 1920.
        /// </summary>
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMonitorInfoA([In] int index, [MarshalAs(UnmanagedType.BStr)] out string DeviceName, out int Flags, out int Left, out int Top, out int Right, out int Bottom);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x45)]
        void SetFullScreenMonitor([In] int index);
        [DispId(70), MethodImpl(MethodImplOptions.InternalCall)]
        void GetFullScreenMonitor(out int index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x47)]
        int GetMovieLengthFromFile([In, MarshalAs(UnmanagedType.BStr)] string Filename);
        /// <summary>
        /// The 64-bit timestamp and its zone are returned together; pass the same value to
        /// GotoFrameRealTime to seek.
        /// </summary>
        [DispId(0x48), MethodImpl(MethodImplOptions.InternalCall)]
        bool GetFrameRealTime([In] int FrameNum, out long realtime_value, out int realtime_zone);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x49)]
        bool GotoFrameRealTime([In] long realtime_value);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x4a)]
        bool GetRealTimeZone(out int zone, out int daylight);
        [DispId(0x4c), MethodImpl(MethodImplOptions.InternalCall)]
        void SetPlayerWindow([In] int HWND);
        [DispId(0x4d), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetSDKVersion();
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(0x4e), MethodImpl(MethodImplOptions.InternalCall)]
        string GetVersion();
    }
}
