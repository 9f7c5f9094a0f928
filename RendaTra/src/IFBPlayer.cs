/*
 * Declares the managed view of an external COM player object. Casting a runtime callable wrapper
 * to this interface lets .NET code load a file, drive playback, move between frames and markers,
 * manage pauses, host a window and read or set the player's properties. All of the work happens in
 * the COM object, and each call crosses into it through the interop marshaller. The marshaller
 * turns failed HRESULTs into exceptions and BSTRs into managed strings. Results with several
 * values come back through out parameters.
 */
namespace RendaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID is the interface ID that the runtime requests through QueryInterface when a COM
    /// object is cast to this type. With no InterfaceType attribute the interface is treated as
    /// dual, so calls bind through the vtable in declaration order. Adding, removing or reordering
    /// any member shifts every later slot, and calls then land on the wrong native function.
    /// </summary>
    [Guid("EC58BAD0-5AA8-4DD1-AD48-1BE097563266"), TypeLibType((short) 0x1040)]
    [ComImport]
    public interface IFBPlayer
    {
        /// <summary>
        /// A declared bool result carries the native method's [out, retval] value. Because
        /// PreserveSig is not set, a failing HRESULT surfaces as a COMException rather than as
        /// false. On COM interfaces a bool marshals as VARIANT_BOOL by default.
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
        [DispId(0x3d), MethodImpl(MethodImplOptions.InternalCall)]
        void CreateMarkersList();
        [DispId(0x3e), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMarkerInfoFromList([In] int index, out int ID, out int frame, [MarshalAs(UnmanagedType.BStr)] out string text, out bool MethodResult);
        [DispId(0x3f), MethodImpl(MethodImplOptions.InternalCall)]
        void FreeMarkersList();
        /// <summary>
        /// The count comes back through an out parameter rather than a return value, unlike the
        /// MarkersCount property further down.
        /// </summary>
        [DispId(0x40), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMarkersCountInList(out int count);
        /// <summary>
        /// One call yields a device name, flags and the four edges of a rectangle, each as a
        /// separate out parameter rather than as a struct.
        /// </summary>
        [DispId(0x44), MethodImpl(MethodImplOptions.InternalCall)]
        void GetMonitorInfoA([In] int index, [MarshalAs(UnmanagedType.BStr)] out string DeviceName, out int Flags, out int Left, out int Top, out int Right, out int Bottom);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x45)]
        void SetFullScreenMonitor([In] int index);
        [DispId(70), MethodImpl(MethodImplOptions.InternalCall)]
        void GetFullScreenMonitor(out int index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x47)]
        int GetMovieLengthFromFile([In, MarshalAs(UnmanagedType.BStr)] string Filename);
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
        /// <summary>
        /// Each property takes a getter slot, plus the next slot for its setter when it has one,
        /// continuing the vtable after the methods above, so the ordering rule applies here too.
        /// The negative DispIds are the standard OLE stock property identifiers for back color,
        /// enabled and window handle.
        /// </summary>
        [DispId(-501)] uint BackColor { get; set; }
        [DispId(-514)] bool Enabled { get; set; }
        [DispId(-515)] int HWND { get; }
        /// <summary>
        /// String properties without MarshalAs still marshal as BSTR, the default for strings on
        /// COM interfaces.
        /// </summary>
        [DispId(1)] string Filename { get; set; }
        [DispId(4)] bool IsToolbarVisible { get; set; }
        [DispId(5)] bool IsToolbarDocked { get; set; }
        [DispId(6)] int Length { get; }
        [DispId(7)] int Frames { get; }
        [DispId(8)] int MovieWidth { get; }
        [DispId(9)] int MovieHeight { get; }
        [DispId(10)] int Zoom { get; set; }
        [DispId(11)] int FramesPerSec { get; }
        [DispId(12)] bool IsMovieLoaded { get; }
        [DispId(13)] bool Pause { get; set; }
        [DispId(14)] int CurrentFrame { get; }
        [DispId(15)] int CurrentTime { get; }
        [DispId(21)] bool Smoothing { get; set; }
        [DispId(22)] string HTTPFilename { get; set; }
        [DispId(23)] bool Autoscroll { get; set; }
        [DispId(24)] string CLSID { get; }
        [DispId(25)] bool Looped { get; set; }
        [DispId(26)] bool UnpauseByClick { get; set; }
        [DispId(27)] int PopupMenuItems { get; set; }
        [DispId(28)] int MarkersCount { get; }
        [DispId(32)] string BackgroundText { get; set; }
        [DispId(42)] int CacheType { get; set; }
        [DispId(43)] bool CacheEnabled { get; set; }
        [DispId(44)] int CacheMemoryLimit { get; set; }
        [DispId(45)] int CacheDiskLimit { get; set; }
        [DispId(46)] int CacheFramesFrequency { get; set; }
        [DispId(47)] int CacheCompressionType { get; set; }
        [DispId(49)] int BackgroundColor { get; set; }
        [DispId(50)] int BackgroundTextColor { get; set; }
        [DispId(51)] int ToolbarColor { get; set; }
        [DispId(55)] bool FullScreen { get; set; }
        [DispId(56)] bool EnableLogging { get; set; }
        [DispId(57)] bool HasWebCamVideo { get; }
        [DispId(58)] int WebCamVideoPositionX { get; set; }
        [DispId(59)] int WebCamVideoPositionY { get; set; }
        [DispId(65)] bool ToolbarDisabled { get; set; }
        [DispId(66)] bool DisableFullScreenDblClick { get; set; }
        [DispId(67)] int MonitorsCount { get; }
        [DispId(75)] bool HighlightMouseClicks { get; set; }
        [DispId(79)] bool UseGDIOnly { get; set; }
        [DispId(80)] double MovieSpeed { get; set; }
        [DispId(81)] bool MuteSound { get; set; }
        [DispId(82)] bool DisablePopupMenu { get; set; }
        [DispId(83)] int EventsDataBufferSize { get; set; }
    }
}
