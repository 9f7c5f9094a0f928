/*
 * Declares the COM contracts a .NET caller uses to drive an editor's sounds, text boxes and
 * zoom-pan objects, plus the enums passed across with them. The collection interfaces take a
 * properties object that the caller supplies, marshaled as a COM interface, and fill it or apply
 * it, returning bool for success. Items are reached either by list position or by ID, and GetID
 * links the two. Every interface derives from IUnknown only, so each call goes through its vtable
 * slot rather than by dispatch ID.
 */
namespace MidaRa
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM import of the editor's sound-clip collection. Methods are dispatched through the vtable
    /// in declaration order, so reordering, inserting or removing members here calls the wrong
    /// native slot.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FOleAutomation), Guid("F7E6C7FF-29B4-4637-BDDD-3710EC8BC65E"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IFBSounds
    {
        /// <summary>
        /// Removes by position, so any positions the caller noted before the call may no longer
        /// name the same sounds; collect IDs with GetID first when deleting several.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Delete([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool IDExists([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetID([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBSoundProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBSoundProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteByID([In] int id);
        /// <summary>
        /// Delete, GetProperties and Resynchronise have ByID twins. Indexes address the current list position,
        /// while IDs from GetID can be checked with IDExists and used with the ByID twins.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Resynchronise([In] int index, [In] int newlength);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ResynchroniseByID([In] int id, [In] int newlength);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int ExtractSound([In] int index, [In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] SoundFormat format);
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int pointer);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int MixAndExtractSounds([In, MarshalAs(UnmanagedType.BStr)] string filenameParameter, [In] SoundFormat compressformat, [In] int format, [In] int mp3profile, [In] bool UseBestFormat);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int MixAndExtractSoundsFrames([In, MarshalAs(UnmanagedType.BStr)] string filenameParam, [In] SoundFormat compressformat, [In] int format, [In] int mp3profile, [In] bool UseBestFormat, [In] int fromframe, [In] int toframe);
        /// <summary>
        /// Declared after all the methods, so its getter takes the last vtable slot of this
        /// interface.
        /// </summary>
        int Count { get; }
    }

    /// <summary>
    /// Each property is a get/set pair that takes two vtable slots in declaration order. Strings
    /// with no MarshalAs attribute cross as BSTRs, the interop default for COM interfaces.
    /// </summary>
    [ComImport, Guid("F631CAF5-E469-42A7-AF35-CEBA42AB3A74"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface IFBTextBoxProperties
    {
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer([In, Out] ref int ppointer);
        bool ShowOptions { get; set; }
        int Width { get; set; }
        int Height { get; set; }
        int OriginX { get; set; }
        int OriginY { get; set; }
        int Opacity { get; set; }
        bool WaitClick { get; set; }
        int TextTime { get; set; }
        string TextBoxText { get; set; }
        string FontName { get; set; }
        int FontSize { get; set; }
        int FontStyle { get; set; }
    }

    /// <summary>
    /// Has the same index and ID pairs as the sound collection, and adds Set, Edit and
    /// DistributeTextBoxes calls.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FOleAutomation), Guid("D431893C-DC58-4AAB-933B-774B529AD355"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    public interface IFBTextBoxes
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool IDExists([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetID([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        /// <summary>
        /// SetProperties writes back a properties object, usually one filled by GetProperties for
        /// the same box.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool SetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool SetPropertiesByID([In] int id, [In, MarshalAs(UnmanagedType.Interface)] FBTextBoxProperties properties);
        /// <summary>
        /// Edit methods take only an index or ID and carry no properties object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool EditProperties([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool EditPropertiesByID([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Delete([In] int index);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool DeleteByID([In] int id);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void DistributeTextBoxes();
        int Count { get; }
    }

    /// <summary>
    /// Has only index calls and no Count member, so this interface offers no ID addressing and no
    /// way to read the collection's size.
    /// </summary>
    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), TypeLibType(TypeLibTypeFlags.FOleAutomation), Guid("26ED2D46-F0F8-47CF-A1F6-41342986B44B")]
    public interface IFBZoomPanObjects
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool GetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBZoomPanProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool SetProperties([In] int index, [In, MarshalAs(UnmanagedType.Interface)] FBZoomPanProperties properties);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Delete([In] int index);
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer(out int pointer);
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool Edit([In] int index);
    }

    [ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown), Guid("A5D9CC79-FEAD-495C-8112-4A89B51CA9F7"), TypeLibType(TypeLibTypeFlags.FOleAutomation)]
    public interface IFBZoomPanProperties
    {
        [TypeLibFunc(TypeLibFuncFlags.FRestricted | TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
        void GetObjectPointer(out int pointer);
        /// <summary>
        /// Curve values are read and written one entry at a time by CurveIndex.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        int GetCurveValue([In] int CurveIndex);
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetCurveValue([In] int CurveIndex, [In] int CurveValue);
    }

    /// <summary>
    /// Enum values are fixed integers shared with the component; renumbering them changes what the
    /// native side receives.
    /// </summary>
    [Guid("AB0F622B-46A6-4D35-B08C-4BB9900E47F8")]
    public enum LogTypes
    {
        LogType_Info = 0,
        LogType_Warning = 1,
        LogType_Error = 2
    }

    [Guid("2390B2AE-60F5-4F61-92D0-74C5BC626F2F")]
    public enum MovieSizes
    {
        /// <summary>
        /// The value rises by one as the percentage falls by 25, so values 0 to 3 mean 100 − 25n
        /// percent; for example, MovieSize_50 = 2 gives 100 − 50 = 50.
        /// </summary>
        MovieSize_100 = 0,
        MovieSize_75 = 1,
        MovieSize_50 = 2,
        MovieSize_25 = 3,
        /// <summary>
        /// MovieSize_Custom and MovieSize_FitToWindow follow the fixed percentage sizes.
        /// </summary>
        MovieSize_Custom = 4,
        MovieSize_FitToWindow = 5
    }

    [Guid("5F41B886-B550-4055-93EE-1E5B4E82200C")]
    public enum SoundFormat
    {
        /// <summary>
        /// Because this member is 0, it is default(SoundFormat), so a SoundFormat field or variable
        /// that was never assigned passes CURRENT.
        /// </summary>
        SoundFormat_CURRENT = 0,
        SoundFormat_WAV = 1,
        SoundFormat_MP3 = 2
    }

    [Guid("0E345C9C-38EE-4C9B-BA26-9C4451340234")]
    public enum WebCamVideoModes
    {
        /// <summary>
        /// PIP is 0 and therefore the enum default, so a WebCamVideoModes value that was never
        /// assigned means PIP.
        /// </summary>
        WebCamVideoModes_PIP = 0,
        WebCamVideoModes_NOPIP = 1
    }
}
