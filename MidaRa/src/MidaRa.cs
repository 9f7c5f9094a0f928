/*
 * Declares COM interop types for an automation object model: creatable coclasses that expose
 * collections of sounds, text boxes and zoom/pan objects plus their property objects, and imported
 * IUnknown-based interfaces for bitmaps, batch export, cursor highlight and movie-creation
 * parameters. Collections address an item either by position or by ID, and GetID and IDExists link
 * the two schemes. Properties are read and written through separate property objects that the
 * caller creates and passes in. Because the imported interfaces derive from IUnknown, calls go
 * through vtable slots in declaration order, so members must not be reordered.
 */
namespace MidaRa
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM coclass for one sound's properties; ClassInterface None means callers reach members only
    /// through the implemented interfaces.
    /// </summary>
    [Guid("521F8306-6A41-4068-8AF7-6A0AF84B5973"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class FBSoundPropertiesClass : IFBSoundProperties, FBSoundProperties
    {
        // Methods
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        public virtual partial void GetObjectPointer([In, Out] ref int ppointer);
        /// <summary>
        /// The caller supplies the FBSoundClip. It is marshalled [In] as an interface pointer, so
        /// the method can only act on that object's state and cannot hand back a different object.
        /// </summary>
        public virtual partial void GetSoundClipProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundClip properties);
        /// <summary>
        /// This counterpart of GetSoundClipProperties uses the same index, so a clip object read at
        /// one index can be changed and written back there.
        /// </summary>
        public virtual partial void SetSoundClipProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundClip properties);
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("43B14C8C-D90B-4A68-9B90-F757BAAC61CD"), ClassInterface(ClassInterfaceType.None)]
    public partial class FBSoundsClass : IFBSounds, FBSounds
    {
        // Methods
        public virtual partial bool Delete([In] int index);
        /// <summary>
        /// Call this before the ByID methods, since they report a missing ID only through their
        /// bool result.
        /// </summary>
        public virtual partial bool IDExists([In] int id);
        /// <summary>
        /// Turns a position into the ID that the ByID methods expect.
        /// </summary>
        public virtual partial int GetID([In] int index);
        /// <summary>
        /// As with the sound clip calls, the properties object is passed [In] and is not replaced;
        /// the bool reports the outcome.
        /// </summary>
        public virtual partial bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundProperties properties);
        public virtual partial bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBSoundProperties properties);
        public virtual partial bool DeleteByID([In] int id);
        /// <summary>
        /// Takes the new length as a plain int, by position; ResynchroniseByID below does the same
        /// by ID.
        /// </summary>
        public virtual partial bool Resynchronise([In] int index, [In] int newlength);
        public virtual partial bool ResynchroniseByID([In] int id, [In] int newlength);
        /// <summary>
        /// The file name is marshalled as a BSTR, and the result comes back as an int.
        /// </summary>
        public virtual partial int ExtractSound([In] int index, [In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] SoundFormat format);
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        public virtual partial void GetObjectPointer([In, Out] ref int pointer);
        /// <summary>
        /// The compression format is a SoundFormat, while format and mp3profile are separate plain
        /// ints. UseBestFormat reaches COM callers as a VARIANT_BOOL.
        /// </summary>
        public virtual partial int MixAndExtractSounds([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] SoundFormat compressformat, [In] int format, [In] int mp3profile, [In] bool UseBestFormat);
        /// <summary>
        /// Takes the same arguments as MixAndExtractSounds plus an inclusive-looking frame range
        /// given by fromframe and toframe.
        /// </summary>
        public virtual partial int MixAndExtractSoundsFrames([In, MarshalAs(UnmanagedType.BStr)] string filenameParam, [In] SoundFormat compressformat, [In] int format, [In] int mp3profile, [In] bool UseBestFormat, [In] int fromframe, [In] int toframe);
    }

    [Guid("DB144D4A-5D21-4F91-8DE9-7358FA14A9C0"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
    public partial class FBTextBoxPropertiesClass : IFBTextBoxProperties, FBTextBoxProperties
    {
        // Methods
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        public virtual partial void GetObjectPointer([In, Out] ref int ppointer);
    }

    [ClassInterface(ClassInterfaceType.None), Guid("88D70BEC-847D-41B9-A55A-DC7EAB653226"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class FBTextBoxesClass : IFBTextBoxes, FBTextBoxes
    {
        // Methods
        public virtual partial bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        /// <summary>
        /// The text box collection uses the same index/ID scheme as the sound collection.
        /// </summary>
        public virtual partial bool IDExists([In] int id);
        public virtual partial int GetID([In] int index);
        public virtual partial bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        /// <summary>
        /// Pairs with GetProperties: read into a properties object, change it, then write it back
        /// at the same index.
        /// </summary>
        public virtual partial bool SetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        public virtual partial bool SetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        /// <summary>
        /// Unlike SetProperties, this takes only a position and no properties object.
        /// </summary>
        public virtual partial bool EditProperties([In] int index);
        public virtual partial bool EditPropertiesByID([In] int id);
        /// <summary>
        /// Deleting by position; DeleteByID below addresses the item by ID instead.
        /// </summary>
        public virtual partial bool Delete([In] int index);
        public virtual partial bool DeleteByID([In] int id);
        /// <summary>
        /// Takes no arguments and returns nothing, so it acts on the whole collection at once.
        /// </summary>
        public virtual partial void DistributeTextBoxes();
    }

    [ClassInterface(ClassInterfaceType.None), Guid("2C2CCDF6-57DE-42A3-8E04-3466CA801684"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class FBZoomPanObjectsClass : IFBZoomPanObjects, FBZoomPanObjects
    {
        // Methods
        public virtual partial bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBZoomPanProperties properties);
        /// <summary>
        /// The zoom/pan collection has no ID-based members, so every item is addressed by position
        /// only.
        /// </summary>
        public virtual partial bool SetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBZoomPanProperties properties);
        public virtual partial bool Delete([In] int index);
        /// <summary>
        /// Unlike the other classes, this declares the pointer as out rather than ref, so no value
        /// is sent in.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        public virtual partial void GetObjectPointer(out int pointer);
        public virtual partial bool Edit([In] int index);
    }

    [ClassInterface(ClassInterfaceType.None), Guid("E21239F9-70A8-43F5-B2BE-9245CCAE947B"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class FBZoomPanPropertiesClass : IFBZoomPanProperties, FBZoomPanProperties
    {
        // Methods
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden)]
        public virtual partial void GetObjectPointer(out int pointer);
        /// <summary>
        /// Reads one curve entry selected by CurveIndex.
        /// </summary>
        public virtual partial int GetCurveValue([In] int CurveIndex);
        /// <summary>
        /// Writes CurveValue at CurveIndex, mirroring GetCurveValue.
        /// </summary>
        public virtual partial void SetCurveValue([In] int CurveIndex, [In] int CurveValue);
    }

    /// <summary>
    /// This imported interface exposes only GetObjectPointer.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("1FF54F80-6590-4C41-9701-019F4CB21238"), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface IFBBatchExportToSWFParams
    {
        /// <summary>
        /// InternalCall with ComImport means the runtime dispatches the call through the COM vtable
        /// and no managed body exists.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int ppointer);
    }

    /// <summary>
    /// Each property accessor takes its own vtable slot after GetObjectPointer, get before set, in
    /// declaration order.
    /// </summary>
    [ComImport, Guid("1AF1504D-3F44-4CF7-8829-61DF2B1BF580"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface IFBBitmapProperties
    {
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int ppointer);
        /// <summary>
        /// Marshalled as VARIANT_BOOL, the default for bool in COM interop.
        /// </summary>
        bool ShowOptions { get; set; }
        int Width { get; set; }
        int Height { get; set; }
        int OriginX { get; set; }
        int OriginY { get; set; }
        int Opacity { get; set; }
        bool WaitClick { get; set; }
        int Frame { get; set; }
        int Duration { get; set; }
        /// <summary>
        /// String properties cross the COM boundary as BSTRs by default.
        /// </summary>
        string Name { get; set; }
    }

    /// <summary>
    /// Mirrors FBTextBoxesClass, with index and ID addressing, as an imported interface.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation), Guid("9F4FFACA-A92F-47C4-869A-74D382AF8AB5")]
    public interface IFBBitmaps
    {
        /// <summary>
        /// Without PreserveSig, each bool or int result maps to an [out, retval] parameter, and a
        /// failing HRESULT surfaces as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBBitmapProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool IDExists([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetID([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBBitmapProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool SetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBBitmapProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool SetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBBitmapProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool EditProperties([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool EditPropertiesByID([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Delete([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteByID([In] int id);
        /// <summary>
        /// Count is read-only, so it occupies a single getter slot at the end of the vtable.
        /// </summary>
        int Count { get; }
    }

    /// <summary>
    /// Like the batch-export interface, this exposes only GetObjectPointer.
    /// </summary>
    [ComImport, Guid("8C884532-7DFB-4CF2-BEE7-62FEBCB7AFED"), TypeLibType(TypeLibTypeFlags.FOleAutomation), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IFBCursorHighlightProps
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int ppointer);
    }

    /// <summary>
    /// Declared with the same single-member IUnknown layout as the other parameter interfaces.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FOleAutomation), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("1AA94236-C4C5-47FE-9694-2C648A4BEE0A")]
    public interface IFBCreateMovieParams
    {
        /// <summary>
        /// The pointer is passed by ref, so a value is marshalled in as well as out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int ppointer);
    }
}
