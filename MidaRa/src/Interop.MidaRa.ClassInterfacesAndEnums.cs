/*
 * Declares the managed side of the editor's COM interfaces. FBEditor joins the editor's methods
 * with its events, FBMovie and the collection interfaces describe a loaded movie, and smaller
 * interfaces and enums describe properties, export parameters and options. Handlers added to an
 * IFBEditorEvents_Event event reach IFBEditorEvents_EventProvider through its explicit accessors,
 * which pass each handler to the matching add_ or remove_ method. When a provider is finalized, it
 * unadvises every sink helper it still holds from its connection point.
 */
namespace MidaRa {
    using System;
    using System.Runtime.InteropServices;
    
    /// <summary>
    /// The editor coclass's interface: its methods (IFBEditor) and its events.
    /// </summary>
    public interface FBEditor : IFBEditor, IFBEditorEvents_Event {
    }
    
    /// <summary>
    /// The editor's events as .NET events; IFBEditorEvents_EventProvider carries them to the
    /// connection point of IFBEditorEvents.
    /// </summary>
    [ComVisible(false)]
    public interface IFBEditorEvents_Event {
        /// <summary>
        /// Each event uses the delegate of the same name, so its handler signature follows the
        /// IFBEditorEvents method with that name.
        /// </summary>
        event IFBEditorEvents_SetProgressorCaptionEventHandler SetProgressorCaption;
        event IFBEditorEvents_GetProgressorCaptionEventHandler GetProgressorCaption;
        event IFBEditorEvents_ProgressorEventEventHandler ProgressorEvent;
        event IFBEditorEvents_ShowMessageEventHandler ShowMessage;
        event IFBEditorEvents_PlayEventEventHandler PlayEvent;
        event IFBEditorEvents_PauseEventEventHandler PauseEvent;
        event IFBEditorEvents_OnClickEventHandler OnClick;
        event IFBEditorEvents_OnMouseDownEventHandler OnMouseDown;
        event IFBEditorEvents_OnMouseMoveEventHandler OnMouseMove;
        event IFBEditorEvents_OnMouseUpEventHandler OnMouseUp;
        event IFBEditorEvents_ShowDialogEventHandler ShowDialog;
        event IFBEditorEvents_OnStopEventHandler OnStop;
        event IFBEditorEvents_ProgressorEventExEventHandler ProgressorEventEx;
    }
    
    /// <summary>
    /// The provider's add and remove methods are the event accessors; the finalizer unadvises
    /// every sink still connected.
    /// </summary>
    internal sealed partial class IFBEditorEvents_EventProvider {
        /// <summary>
        /// Because these are explicit implementations, the events are reached only through an
        /// IFBEditorEvents_Event reference such as FBEditor, and each accessor forwards the handler
        /// unchanged.
        /// </summary>
        event IFBEditorEvents_SetProgressorCaptionEventHandler IFBEditorEvents_Event.SetProgressorCaption { add { add_SetProgressorCaption(value); } remove { remove_SetProgressorCaption(value); } }
        event IFBEditorEvents_GetProgressorCaptionEventHandler IFBEditorEvents_Event.GetProgressorCaption { add { add_GetProgressorCaption(value); } remove { remove_GetProgressorCaption(value); } }
        event IFBEditorEvents_ProgressorEventEventHandler IFBEditorEvents_Event.ProgressorEvent { add { add_ProgressorEvent(value); } remove { remove_ProgressorEvent(value); } }
        event IFBEditorEvents_ShowMessageEventHandler IFBEditorEvents_Event.ShowMessage { add { add_ShowMessage(value); } remove { remove_ShowMessage(value); } }
        event IFBEditorEvents_PlayEventEventHandler IFBEditorEvents_Event.PlayEvent { add { add_PlayEvent(value); } remove { remove_PlayEvent(value); } }
        event IFBEditorEvents_PauseEventEventHandler IFBEditorEvents_Event.PauseEvent { add { add_PauseEvent(value); } remove { remove_PauseEvent(value); } }
        event IFBEditorEvents_OnClickEventHandler IFBEditorEvents_Event.OnClick { add { add_OnClick(value); } remove { remove_OnClick(value); } }
        event IFBEditorEvents_OnMouseDownEventHandler IFBEditorEvents_Event.OnMouseDown { add { add_OnMouseDown(value); } remove { remove_OnMouseDown(value); } }
        event IFBEditorEvents_OnMouseMoveEventHandler IFBEditorEvents_Event.OnMouseMove { add { add_OnMouseMove(value); } remove { remove_OnMouseMove(value); } }
        event IFBEditorEvents_OnMouseUpEventHandler IFBEditorEvents_Event.OnMouseUp { add { add_OnMouseUp(value); } remove { remove_OnMouseUp(value); } }
        event IFBEditorEvents_ShowDialogEventHandler IFBEditorEvents_Event.ShowDialog { add { add_ShowDialog(value); } remove { remove_ShowDialog(value); } }
        event IFBEditorEvents_OnStopEventHandler IFBEditorEvents_Event.OnStop { add { add_OnStop(value); } remove { remove_OnStop(value); } }
        event IFBEditorEvents_ProgressorEventExEventHandler IFBEditorEvents_Event.ProgressorEventEx { add { add_ProgressorEventEx(value); } remove { remove_ProgressorEventEx(value); } }
        
        /// <summary>
        /// Locks on the provider object itself. With no connection point it does nothing; otherwise
        /// it unadvises by each helper's cookie.
        /// </summary>
        ~IFBEditorEvents_EventProvider() {
            lock (this) {
                if (this.m_ConnectionPoint != null) {
                    foreach (IFBEditorEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers)
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    // Clearing comes after the loop, so the collection never changes while it is
                    // being enumerated.
                    this.m_aEventSinkHelpers.Clear();
                }
            }
        }
    }
    
    internal sealed partial class IFBMovieEvents_EventProvider {
        /// <summary>
        /// Does the same cleanup as the editor's provider, for the movie's sink helpers.
        /// </summary>
        ~IFBMovieEvents_EventProvider() {
            lock (this) {
                if (this.m_ConnectionPoint != null) {
                    foreach (IFBMovieEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers)
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    this.m_aEventSinkHelpers.Clear();
                }
            }
        }
    }
    
    /// <summary>
    /// Declares no members, so no movie event can be handled through it. The GUID identifies the
    /// interface.
    /// </summary>
    [Guid("E56E05BC-7622-42B1-8B50-2A536881EDC7"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IFBMovieEvents {
    }
    
    /// <summary>
    /// Has no events, so FBMovie, which inherits it, exposes none.
    /// </summary>
    [ComVisible(false)]
    public interface IFBMovieEvents_Event {
    }
    
    /// <summary>
    /// Has neither members nor COM attributes.
    /// </summary>
    public interface IFBListEvents {
    }
    
    /// <summary>
    /// A loaded movie, as the editor's Load hands it out.
    /// </summary>
    public interface FBMovie : IFBMovieEvents_Event {
        int Width { get; }
        int Height { get; }
        int FramesPerSec { get; }
        /// <summary>
        /// The number of frames.
        /// </summary>
        int Frames { get; }
        bool IsChanged { get; }
        void Close();
        /// <summary>
        /// Save, SaveAs and the other save methods report success as a bool.
        /// </summary>
        bool Save();
        bool SaveAs([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter);
        /// <summary>
        /// format takes one of the three FBFileFormats values, 0 to 2.
        /// </summary>
        bool SaveAsUsingFormat([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] FBFileFormats format);
        bool SaveFramesAsNewMovie([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] int fromframe, [In] int toframe);
        /// <summary>
        /// Inserts count frames at framenum: copies of that frame, or blank ones.
        /// </summary>
        bool InsertFrames([In] int framenum, [In] int count, [In] bool blank);
        /// <summary>
        /// Each GetDefault method takes a caller-made params object and returns nothing, so any
        /// defaults can arrive only by being written into that object.
        /// </summary>
        void GetDefaultAVIParams([In, MarshalAs(UnmanagedType.Interface)] FBExportToAVIParams @params);
        void GetDefaultWMVParams([In, MarshalAs(UnmanagedType.Interface)] FBExportToWMVParams @params);
        void GetDefaultEXEParams([In, MarshalAs(UnmanagedType.Interface)] FBExportToEXEParams @params);
        void GetDefaultSWFParams([In, MarshalAs(UnmanagedType.Interface)] FBExportToSWFParams @params);
        void GetDefaultFLVParams([In, MarshalAs(UnmanagedType.Interface)] FBExportToFLVParams @params);
        /// <summary>
        /// Each ExportTo method pairs the output file name with the params interface of its own
        /// format and reports success as a bool.
        /// </summary>
        bool ExportToAVI([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToAVIParams @params);
        bool ExportToWMV([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToWMVParams @params);
        bool ExportToEXE([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToEXEParams @params);
        bool ExportToSWF([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToSWFParams @params);
        bool ExportToFLV([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToFLVParams @params);
        /// <summary>
        /// frames holds count pairs of (first frame, number of frames).
        /// </summary>
        bool ExportFramesSequencesToSWF([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In, MarshalAs(UnmanagedType.Interface)] FBExportToSWFParams @params, [In] int[] frames, [In] int count);
    }
    
    /// <summary>
    /// The movie's frames: their actions (each as size, id and time, little-endian 32-bit values,
    /// then its data) and the cursor in each frame.
    /// </summary>
    public interface IFBFrames {
        /// <summary>
        /// Count gives the number of frames, and every method below takes a frame number.
        /// </summary>
        int Count { get; }
        /// <summary>
        /// Results come back through out parameters, not return values.
        /// </summary>
        void GetFrameActionsCount([In] int framenum, out int count);
        /// <summary>
        /// data goes in and out by reference as an object. size and type come back beside it as out
        /// ints.
        /// </summary>
        void GetFrameAction([In] int framenum, [In] int index, [In, Out] ref object data, out int size, out int type);
        /// <summary>
        /// Position, hot spot and size each come back as a pair of out ints for a single frame.
        /// </summary>
        void GetCursorPosition([In] int framenum, out int x, out int y);
        void GetCursorHotSpot([In] int framenum, out int x, out int y);
        void GetCursorSize([In] int framenum, out int width, out int height);
        /// <summary>
        /// Draws the frame's cursor at x, y into the device context hdc.
        /// </summary>
        void DrawCursor([In] int framenum, [In] int x, [In] int y, [In] int hdc);
    }
    
    public interface FBFrames : IFBFrames {
    }
    
    /// <summary>
    /// The movie's markers, by position or by a stable ID, like the other collections.
    /// </summary>
    public interface FBMarkers {
        /// <summary>
        /// Index-based methods work by position. GetID turns an index into the ID that the ByID
        /// methods take, and IDExists checks an ID before those calls.
        /// </summary>
        int Count { get; }
        /// <summary>
        /// Both property getters take a caller-made FBMarkerProperties object as input and return a
        /// bool.
        /// </summary>
        bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBMarkerProperties properties);
        bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBMarkerProperties properties);
        int GetID([In] int index);
        bool IDExists([In] int id);
        bool Delete([In] int index);
        bool DeleteByID([In] int id);
        bool EditPropertiesByID([In] int id);
    }
    
    public interface FBMarkerProperties {
        /// <summary>
        /// All four marker properties can be both read and set.
        /// </summary>
        bool ShowOptions { get; set; }
        int Frame { get; set; }
        string Name { get; set; }
        bool Pause { get; set; }
    }
    
    /// <summary>
    /// This interface and the FB-prefixed interfaces after it add no members to their I-prefixed
    /// bases.
    /// </summary>
    public interface FBTextBoxes : IFBTextBoxes {
    }
    
    public interface FBTextBoxProperties : IFBTextBoxProperties {
    }
    
    public interface FBBitmaps : IFBBitmaps {
    }
    
    public interface FBBitmapProperties : IFBBitmapProperties {
    }
    
    public interface FBSounds : IFBSounds {
    }
    
    public interface IFBSoundProperties {
        /// <summary>
        /// The pointer comes back through a 32-bit ref int.
        /// </summary>
        void GetObjectPointer([In, Out] ref int ppointer);
        /// <summary>
        /// Clip properties go in and out by index through a caller-made FBSoundClip, which declares
        /// no members of its own.
        /// </summary>
        void GetSoundClipProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundClip properties);
        void SetSoundClipProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundClip properties);
        bool ShowOptions { get; set; }
        string Filename { get; set; }
    }
    
    public interface FBSoundProperties : IFBSoundProperties {
    }
    
    public interface FBSoundClip {
    }
    
    public interface FBZoomPanObjects : IFBZoomPanObjects {
    }
    
    public interface FBZoomPanProperties : IFBZoomPanProperties {
    }
    
    public interface FBCreateMovieParams : IFBCreateMovieParams {
    }
    
    public interface FBExportToAVIParams : IFBExportToAVIParams {
    }
    
    public interface FBExportToWMVParams : IFBExportToWMVParams {
    }
    
    public interface FBExportToEXEParams : IFBExportToEXEParams {
    }
    
    public interface FBExportToSWFParams : IFBExportToSWFParams {
    }
    
    public interface FBExportToFLVParams : IFBExportToFLVParams {
    }
    
    /// <summary>
    /// Declares no members, so every id handed to ProgressorEventEx is a value with no name in this
    /// enum.
    /// </summary>
    public enum FBProgressorEventIDs {
    }
    
    /// <summary>
    /// These underlying values 0 to 2 are what SaveAsUsingFormat passes across.
    /// </summary>
    public enum FBFileFormats {
        fbFileFormatFBR15 = 0,
        fbFileFormatFBR20 = 1,
        fbClassicFileFormat = 2
    }
    
    /// <summary>
    /// Values of the ScaleMode property of the SWF export params.
    /// </summary>
    public enum FBScreenScaleMode {
        FBScreenScaleMode_ShowAll = 0,
        FBScreenScaleMode_ExactFit = 1
    }
    
    /// <summary>
    /// Values of the ControlBarPosMode property of the SWF export params.
    /// </summary>
    public enum FBControlBarPosMode {
        FBControlBarPosMode_Top = 0,
        FBControlBarPosMode_Bottom = 1
    }
}
