/*
 * Declares the managed COM interop surface for a movie editing component. IFBEditor is a
 * vtable-bound interface for loading, playing and navigating a movie, inserting objects, reading
 * collections, handling licences and exporting. IFBEditorEvents is a dispatch interface the
 * component calls back through for progress, dialogs, playback and mouse input, and each of its
 * methods has a matching delegate declared below it. The IFBExportTo*Params interfaces carry
 * per-format export settings as properties. The runtime supplies the implementations, so the
 * member order and signatures here must match the component's type library.
 */
namespace MidaRa {
    
    
    /// <summary>
    /// Because the interface derives from IUnknown, callers reach methods by vtable slot in
    /// declaration order. Inserting, removing or reordering members shifts every later slot and
    /// binds calls to the wrong native function. ComConversionLoss marks that some type library
    /// information could not be expressed in this managed form.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.ComConversionLossAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("4969BE31-B641-4D61-BD84-A8F0B1DAF54B")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBEditor {
        
        void Test();
        
        /// <summary>
        /// Without PreserveSig, a failing HRESULT from any method here is raised as a COMException.
        /// The declared return type is the native out/retval value, so a null or false result and a
        /// thrown error are separate outcomes. The filename goes across as a BSTR and, being [In]
        /// only, is not copied back.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBMovie Load([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter);
        
        /// <summary>
        /// The handle travels as a 64-bit value. SetPlayerWindow32 further down takes the same kind
        /// of argument as a 32-bit int in its own vtable slot.
        /// </summary>
        void SetPlayerWindow([System.Runtime.InteropServices.In()] long hwnd);
        
        void Play();
        
        void Stop();
        
        /// <summary>
        /// In COM interop a bool defaults to VARIANT_BOOL, so this and the other bool results and
        /// parameters are two-byte automation booleans on the native side. Frames are addressed by
        /// an int here and by a long in GotoFrameRealTime.
        /// </summary>
        bool GotoFrame([System.Runtime.InteropServices.In()] int framenum);
        
        /// <summary>
        /// The properties object goes in as an interface pointer, so the component reads its
        /// settings through that object's own methods. InsertImage, InsertMarker, InsertSound and
        /// InsertZoomPan follow the same pattern with their own property types.
        /// </summary>
        bool InsertTextBox([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBTextBoxProperties properties);
        
        bool InsertImage([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBBitmapProperties properties);
        
        /// <summary>
        /// Only the interface pointer is [In]. The component cannot replace the caller's object,
        /// but it can still change its state by calling setters on it. Any defaults therefore
        /// arrive inside the object the caller passed, not through a new reference.
        /// GetDefaultImageProperties works the same way.
        /// </summary>
        void GetDefaultTextBoxProperties([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBTextBoxProperties properties);
        
        void GetDefaultImageProperties([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBBitmapProperties properties);
        
        /// <summary>
        /// Each Get* collection method returns an interface pointer wrapped in a runtime callable
        /// wrapper. The native object stays alive until that wrapper is released.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBTextBoxes GetTextBoxes();
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBFrames GetFrames();
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBBitmaps GetBitmaps();
        
        bool InsertMarker([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBMarkerProperties properties);
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBMarkers GetMarkers();
        
        bool InsertSound([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBSoundProperties properties);
        
        /// <summary>
        /// Two results come back: the bool return and the out int written by the component. The
        /// caller does not need to initialise the int first.
        /// </summary>
        bool GetLicenceInfo(out int type);
        
        /// <summary>
        /// The licence string is received as a BSTR through the out parameter. The marshaler turns
        /// it into a managed string and frees the native copy. SetRuntimeLicence below sends a
        /// string in the opposite direction.
        /// </summary>
        void GetRuntimeLicence([System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] out string licence);
        
        void SetRuntimeLicence([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string licence);
        
        void SetPlayerWindow32([System.Runtime.InteropServices.In()] int hwnd);
        
        /// <summary>
        /// SetUserPause, RemoveUserPause, FrameWithUserPause and GetFrameUserPauseID all key on the
        /// same int frame number. RemoveUserPauses takes no argument and acts without a frame.
        /// </summary>
        void SetUserPause([System.Runtime.InteropServices.In()] int framenum, [System.Runtime.InteropServices.In()] int PauseID);
        
        void RemoveUserPause([System.Runtime.InteropServices.In()] int framenum);
        
        void RemoveUserPauses();
        
        bool FrameWithUserPause([System.Runtime.InteropServices.In()] int framenum);
        
        int GetFrameUserPauseID([System.Runtime.InteropServices.In()] int framenum);
        
        void FreeResources();
        
        /// <summary>
        /// The method yields an int result and fills the out bool as well. The file is named by
        /// path, so no movie has to be loaded first for this call to be made.
        /// </summary>
        int GetMovieVersion([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter, out bool oldformat);
        
        /// <summary>
        /// InsertMovie takes a target frame number, while AppendMovie below takes only the
        /// filename. Both return an int.
        /// </summary>
        int InsertMovie([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter, [System.Runtime.InteropServices.In()] int framenum);
        
        /// <summary>
        /// The device context is passed as a 32-bit int. DrawCurrentFrame later uses the same form
        /// and adds a flag for drawing the cursor.
        /// </summary>
        bool CopyCurrentFrame([System.Runtime.InteropServices.In()] int hdc);
        
        /// <summary>
        /// Both coordinates are passed by reference, so the native side gets pointers to the
        /// caller's x and y.
        /// </summary>
        void GetMovieCursor([System.Runtime.InteropServices.In()] ref int x, [System.Runtime.InteropServices.In()] ref int y);
        
        void Pause();
        
        /// <summary>
        /// The success flag comes back through MethodResult rather than a return value, because the
        /// method is declared void. A failing HRESULT still throws, separate from a false
        /// MethodResult. ExportEvents follows the same shape, taking a start frame, an end frame
        /// and an int events argument.
        /// </summary>
        void ExportKeyLog([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter, [System.Runtime.InteropServices.In()] int mode, out bool MethodResult);
        
        void DisplayKeyLogDialog();
        
        void ExportEvents([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter, [System.Runtime.InteropServices.In()] int startframe, [System.Runtime.InteropServices.In()] int endframe, [System.Runtime.InteropServices.In()] int events, out bool MethodResult);
        
        void Optimise();
        
        int AppendMovie([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParameter);
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBSounds GetSounds();
        
        /// <summary>
        /// The @ prefix lets the C# keyword params be used as a parameter name. It has no effect on
        /// marshaling or on the vtable slot.
        /// </summary>
        bool InsertZoomPanWithDialog([System.Runtime.InteropServices.In()] int frameParameter, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBZoomPanProperties @params);
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        FBZoomPanObjects GetZoomPanObjects();
        
        bool InsertZoomPan([System.Runtime.InteropServices.In()] int frameParameter, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBZoomPanProperties properties);
        
        int GetMovieLengthFromFile([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Filename);
        
        bool DrawCurrentFrame([System.Runtime.InteropServices.In()] int DeviceContext, [System.Runtime.InteropServices.In()] bool DrawCursor);
        
        /// <summary>
        /// StartBatchOperations and EndBatchOperations take no arguments and return nothing, so any
        /// batch state lives inside the component between the two calls.
        /// </summary>
        void StartBatchOperations();
        
        void EndBatchOperations();
        
        /// <summary>
        /// All four rectangle values are out parameters that the component writes for the given
        /// frame. They do not need initial values.
        /// </summary>
        void GetZoomPanRect([System.Runtime.InteropServices.In()] int framenum, out int rx, out int ry, out int rwidth, out int rheight);
        
        /// <summary>
        /// Unlike GotoFrame, the frame number here is a 64-bit long.
        /// </summary>
        bool GotoFrameRealTime([System.Runtime.InteropServices.In()] long RealTimeFrameNum);
        
        /// <summary>
        /// Both zone values are written through out parameters, and the bool return is a separate
        /// result.
        /// </summary>
        bool GetRealTimeZone(out int rtzone_result, out int rtdaylight_result);
        
        /// <summary>
        /// GetVersion and GetSDKVersion return BSTRs that the marshaler converts to managed strings
        /// and then frees.
        /// </summary>
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetVersion();
        
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetSDKVersion();
        
        bool ConvertQuickTimeToiPod([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameinParam, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameoutParam);
        
        /// <summary>
        /// On IFBEditor this returns a native-sized IntPtr, while the export parameter interfaces
        /// below hand their pointer back through an int parameter instead.
        /// </summary>
        System.IntPtr GetObjectPointer();
        
        bool CreateMovie([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string filenameParam, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] FBCreateMovieParams createParams);
    }
    
    /// <summary>
    /// This is a dispatch interface, so the component invokes callbacks by DispId rather than by
    /// vtable position. Declaration order does not matter, but each DispId must match the
    /// component's. The IDs are 1 to 13, and 11 is declared last.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("F5BA5D7F-C366-4096-98E0-27FAD1946683")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public interface IFBEditorEvents {
        
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        void SetProgressorCaption([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string caption);
        
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string GetProgressorCaption();
        
        /// <summary>
        /// The cancel flag is passed by reference, so a sink can write true back to the component.
        /// The Count and current arguments carry the progress position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        void ProgressorEvent([System.Runtime.InteropServices.In()] int Count, [System.Runtime.InteropServices.In()] int current, ref bool cancel);
        
        /// <summary>
        /// EventResult is by reference, so the sink's answer to the message travels back to the
        /// component through it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        void ShowMessage([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string caption, [System.Runtime.InteropServices.In()] int type, ref int EventResult);
        
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        void PlayEvent([System.Runtime.InteropServices.In()] int current, [System.Runtime.InteropServices.In()] int Count);
        
        /// <summary>
        /// DoPause is by reference, which lets the sink tell the component whether to pause.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        void PauseEvent(ref bool DoPause);
        
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        void OnClick();
        
        /// <summary>
        /// The three mb flags report mouse buttons and the three ss flags report modifier keys,
        /// with x and y as the position. OnMouseUp repeats the same layout, and OnMouseMove carries
        /// only the modifiers and the position.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        void OnMouseDown([System.Runtime.InteropServices.In()] bool mbLeft, [System.Runtime.InteropServices.In()] bool mbRight, [System.Runtime.InteropServices.In()] bool mbMiddle, [System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        void OnMouseMove([System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        void OnMouseUp([System.Runtime.InteropServices.In()] bool mbLeft, [System.Runtime.InteropServices.In()] bool mbRight, [System.Runtime.InteropServices.In()] bool mbMiddle, [System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
        
        /// <summary>
        /// The method returns an int and also receives DontAskChecked by reference, so the sink can
        /// report the checkbox state alongside its answer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        int ShowDialog([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Title, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CheckboxText, [System.Runtime.InteropServices.In()] int Options, [System.Runtime.InteropServices.In()] ref bool DontAskChecked, [System.Runtime.InteropServices.In()] bool StayOnTop);
        
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        void OnStop([System.Runtime.InteropServices.In()] bool EndOfMovie);
        
        /// <summary>
        /// The extended progress callback adds an FBProgressorEventIDs value, so one handler can
        /// tell apart which operation is reporting.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        void ProgressorEventEx([System.Runtime.InteropServices.In()] int Count, [System.Runtime.InteropServices.In()] int current, ref bool cancel, [System.Runtime.InteropServices.In()] FBProgressorEventIDs id);
    }
    
    /// <summary>
    /// The delegate's BSTR return matches GetProgressorCaption, so a handler's string goes back to
    /// the component as a BSTR.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)]
    public delegate string IFBEditorEvents_GetProgressorCaptionEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_OnClickEventHandler();
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_OnMouseDownEventHandler([System.Runtime.InteropServices.In()] bool mbLeft, [System.Runtime.InteropServices.In()] bool mbRight, [System.Runtime.InteropServices.In()] bool mbMiddle, [System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_OnMouseMoveEventHandler([System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_OnMouseUpEventHandler([System.Runtime.InteropServices.In()] bool mbLeft, [System.Runtime.InteropServices.In()] bool mbRight, [System.Runtime.InteropServices.In()] bool mbMiddle, [System.Runtime.InteropServices.In()] bool ssShift, [System.Runtime.InteropServices.In()] bool ssAlt, [System.Runtime.InteropServices.In()] bool ssCtrl, [System.Runtime.InteropServices.In()] int x, [System.Runtime.InteropServices.In()] int y);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_OnStopEventHandler([System.Runtime.InteropServices.In()] bool EndOfMovie);
    
    /// <summary>
    /// The interface passes DoPause by ref, but this delegate declares it out. Any handler must
    /// therefore assign DoPause before returning, and it cannot read the value the component
    /// supplied.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_PauseEventEventHandler(out bool DoPause);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_PlayEventEventHandler([System.Runtime.InteropServices.In()] int current, [System.Runtime.InteropServices.In()] int Count);
    
    /// <summary>
    /// As with PauseEvent, cancel is out here while the interface uses ref, so every handler has to
    /// assign it.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_ProgressorEventEventHandler([System.Runtime.InteropServices.In()] int Count, [System.Runtime.InteropServices.In()] int current, out bool cancel);
    
    /// <summary>
    /// This delegate mirrors ProgressorEventEx, with cancel as out and the id passed through
    /// unchanged.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_ProgressorEventExEventHandler([System.Runtime.InteropServices.In()] int Count, [System.Runtime.InteropServices.In()] int current, out bool cancel, [System.Runtime.InteropServices.In()] FBProgressorEventIDs id);
    
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_SetProgressorCaptionEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string caption);
    
    /// <summary>
    /// Unlike the other callbacks, this delegate keeps DontAskChecked as [In] ref, matching the
    /// interface. A handler can read the incoming value as well as write a new one.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate int IFBEditorEvents_ShowDialogEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string Title, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string CheckboxText, [System.Runtime.InteropServices.In()] int Options, [System.Runtime.InteropServices.In()] ref bool DontAskChecked, [System.Runtime.InteropServices.In()] bool StayOnTop);
    
    /// <summary>
    /// EventResult is out here against ref in the interface, so a handler must set it before
    /// returning.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void IFBEditorEvents_ShowMessageEventHandler([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string text, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.BStr)] string caption, [System.Runtime.InteropServices.In()] int type, out int EventResult);
    
    /// <summary>
    /// The export parameter interfaces are all IUnknown-based, so each property's getter and setter
    /// take consecutive vtable slots, getter first, in declaration order. GetObjectPointer comes
    /// first in each interface and holds the first slot after the IUnknown methods.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("1DE7EB90-0C5E-4885-8093-6A03FA70AFF5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToAVIParams {
        
        /// <summary>
        /// FRestricted and FHidden mark the method in the type library as hidden from object
        /// browsers and not callable from automation macro languages. Calls from managed code
        /// through this interface still bind by slot.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int ppointer);
        bool ShowOptions { get; set; }
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("42C93186-EB47-4721-8E52-0CCAB7A227E3")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToEXEParams {
        
        /// <summary>
        /// Here the pointer is an out int, so the caller's value is not sent in. The AVI, MP4,
        /// QuickTime, SWF and WMV interfaces use [In, Out] ref int instead, which does pass the
        /// caller's value in.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer(out int pointer);
        bool ShowOptions { get; set; }
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("16C6DC5E-8839-4AE5-8EE8-7F17C5BB8CFC")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToFLVParams {
        
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer(out int pointer);
        /// <summary>
        /// Each property here adds a get slot and a set slot, so the order of these lines fixes the
        /// whole native layout of the interface.
        /// </summary>
        bool ShowOptions { get; set; }
        int OutputSizeX { get; set; }
        int OutputSizeY { get; set; }
        /// <summary>
        /// The percentage sizes are floats, while OutputSizeX and OutputSizeY above are ints.
        /// </summary>
        float OutputSizePercentXFloat { get; set; }
        float OutputSizePercentYFloat { get; set; }
        bool OutputSizeKeepAspectRatio { get; set; }
        int Quality { get; set; }
        int KeyFrameRate { get; set; }
        int FrameRateCustom { get; set; }
        bool UseBestFormat { get; set; }
        int FLVBitrate { get; set; }
        /// <summary>
        /// UseQMinQMax sits next to the QMin and QMax values it is declared with.
        /// </summary>
        bool UseQMinQMax { get; set; }
        int QMin { get; set; }
        int QMax { get; set; }
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("35A0A561-53F5-49F7-8074-227722BFA69D")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToMP4Params {
        
        /// <summary>
        /// The MP4 interface declares only GetObjectPointer and has no settings properties.
        /// </summary>
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int ppointer);
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("9D06B196-9E39-4727-94A6-3D989A9D2A9E")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToQuickTimeParams {
        
        /// <summary>
        /// This GetObjectPointer carries no TypeLibFunc flags, unlike most of the other export
        /// interfaces. The QuickTime interface also declares no properties.
        /// </summary>
        void GetObjectPointer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int ppointer);
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("1D3E4510-161B-4957-8D95-2885BD67293C")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToSWFParams {
        
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int ppointer);
        bool ShowOptions { get; set; }
        int OutputSizeX { get; set; }
        int OutputSizeY { get; set; }
        float OutputSizePercentXFloat { get; set; }
        float OutputSizePercentYFloat { get; set; }
        bool OutputSizeKeepAspectRatio { get; set; }
        /// <summary>
        /// ScaleToPercents sits beside both the pixel sizes and the percentage sizes above it.
        /// </summary>
        bool ScaleToPercents { get; set; }
        /// <summary>
        /// ScaleMode and ControlBarPosMode are enum-typed properties, marshaled as their underlying
        /// integer values.
        /// </summary>
        FBScreenScaleMode ScaleMode { get; set; }
        FBControlBarPosMode ControlBarPosMode { get; set; }
        /// <summary>
        /// BitsCount, ColorFormat, JPEGQuality and CompressLevel are plain ints.
        /// </summary>
        int BitsCount { get; set; }
        int ColorFormat { get; set; }
        int JPEGQuality { get; set; }
        int CompressLevel { get; set; }
        /// <summary>
        /// SingleSwf, ShowMousePointer and ShowFBLogo are bools, which marshal as VARIANT_BOOL like
        /// the others in this file.
        /// </summary>
        bool SingleSwf { get; set; }
        bool ShowMousePointer { get; set; }
        bool ShowFBLogo { get; set; }
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("7B30DF3A-73FE-432A-80DA-7BDB4FD19FF7")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToWMVParams {
        
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted | System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        void GetObjectPointer([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Out()] ref int ppointer);
        /// <summary>
        /// The WMV interface exposes only ShowOptions after GetObjectPointer, the same pair of
        /// members as the AVI and EXE interfaces.
        /// </summary>
        bool ShowOptions { get; set; }
    }
    
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("2A7C9AFC-F237-4445-9CC7-72BB43C289D5")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIUnknown)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FOleAutomation)]
    public interface IFBExportToiPODParams {
        
        /// <summary>
        /// The iPOD interface declares only GetObjectPointer, with an out int and no TypeLibFunc
        /// flags.
        /// </summary>
        void GetObjectPointer(out int ppointer);
    }
}
