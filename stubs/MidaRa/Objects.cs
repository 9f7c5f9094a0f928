// Stand-in for the SDK editor's movie objects: markers, text boxes, bitmaps, sounds and zoom/pans,
// their property objects and collections (FBEditor's Insert*/Get* members), used by the editor sample.
using System;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		public bool InsertMarker(FBMarkerProperties properties) => throw new NotImplementedException();
		public bool InsertTextBox(FBTextBoxProperties properties) => throw new NotImplementedException();
		public bool InsertImage(FBBitmapProperties properties) => throw new NotImplementedException();
		public bool InsertSound(FBSoundProperties properties) => throw new NotImplementedException();
		public void GetDefaultTextBoxProperties(FBTextBoxProperties properties) => throw new NotImplementedException();
		public void GetDefaultImageProperties(FBBitmapProperties properties) => throw new NotImplementedException();
		public FBMarkers GetMarkers() => throw new NotImplementedException();
		public FBTextBoxes GetTextBoxes() => throw new NotImplementedException();
		public FBBitmaps GetBitmaps() => throw new NotImplementedException();
		public FBSounds GetSounds() => throw new NotImplementedException();
		public FBZoomPanObjects GetZoomPanObjects() => throw new NotImplementedException();
		public bool InsertZoomPan(int frameParameter, FBZoomPanProperties properties) => throw new NotImplementedException();
		public void GetZoomPanRect(int framenum, out int rx, out int ry, out int rwidth, out int rheight) => throw new NotImplementedException();
	}

	public class FBMarkerPropertiesClass : FBMarkerProperties
	{
		public bool ShowOptions { get; set; }
		public int Frame { get; set; }
		public string Name { get; set; }
		public bool Pause { get; set; }
	}

	public class FBBitmapPropertiesClass : IFBBitmapProperties, FBBitmapProperties
	{
		public bool ShowOptions { get; set; }
		public int Width { get; set; }
		public int Height { get; set; }
		public int OriginX { get; set; }
		public int OriginY { get; set; }
		public int Opacity { get; set; }
		public bool WaitClick { get; set; }
		public int Frame { get; set; }
		public int Duration { get; set; }
		public string Name { get; set; }
		public void GetObjectPointer(ref int ppointer) { ppointer = 0; }
	}

	public partial class FBTextBoxPropertiesClass
	{
		public bool ShowOptions { get; set; }
		public int Width { get; set; }
		public int Height { get; set; }
		public int OriginX { get; set; }
		public int OriginY { get; set; }
		public int Opacity { get; set; }
		public bool WaitClick { get; set; }
		public int TextTime { get; set; }
		public string TextBoxText { get; set; }
		public string FontName { get; set; }
		public int FontSize { get; set; }
		public int FontStyle { get; set; }
		public virtual partial void GetObjectPointer(ref int ppointer) { ppointer = 0; }
	}

	public partial class FBSoundPropertiesClass
	{
		public bool ShowOptions { get; set; }
		public string Filename { get; set; }
		public virtual partial void GetObjectPointer(ref int ppointer) { ppointer = 0; }
		public virtual partial void GetSoundClipProperties(int index, FBSoundClip properties) => throw new NotImplementedException();
		public virtual partial void SetSoundClipProperties(int index, FBSoundClip properties) => throw new NotImplementedException();
	}

	public partial class FBZoomPanPropertiesClass
	{
		public virtual partial void GetObjectPointer(out int pointer) { pointer = 0; }
		public virtual partial int GetCurveValue(int CurveIndex) => throw new NotImplementedException();
		public virtual partial void SetCurveValue(int CurveIndex, int CurveValue) => throw new NotImplementedException();
	}

	public class FBMarkersClass : FBMarkers
	{
		public int Count => throw new NotImplementedException();
		public bool GetProperties(int index, FBMarkerProperties properties) => throw new NotImplementedException();
		public bool GetPropertiesByID(int id, FBMarkerProperties properties) => throw new NotImplementedException();
		public int GetID(int index) => throw new NotImplementedException();
		public bool IDExists(int id) => throw new NotImplementedException();
		public bool Delete(int index) => throw new NotImplementedException();
		public bool DeleteByID(int id) => throw new NotImplementedException();
		public bool EditPropertiesByID(int id) => throw new NotImplementedException();
	}

	public class FBBitmapsClass : IFBBitmaps, FBBitmaps
	{
		public int Count => throw new NotImplementedException();
		public bool GetProperties(int index, FBBitmapProperties properties) => throw new NotImplementedException();
		public bool IDExists(int id) => throw new NotImplementedException();
		public int GetID(int index) => throw new NotImplementedException();
		public bool GetPropertiesByID(int id, FBBitmapProperties properties) => throw new NotImplementedException();
		public bool SetProperties(int index, FBBitmapProperties properties) => throw new NotImplementedException();
		public bool SetPropertiesByID(int id, FBBitmapProperties properties) => throw new NotImplementedException();
		public bool EditProperties(int index) => throw new NotImplementedException();
		public bool EditPropertiesByID(int id) => throw new NotImplementedException();
		public bool Delete(int index) => throw new NotImplementedException();
		public bool DeleteByID(int id) => throw new NotImplementedException();
	}

	public partial class FBTextBoxesClass
	{
		public int Count => throw new NotImplementedException();
		public virtual partial bool GetProperties(int index, FBTextBoxProperties properties) => throw new NotImplementedException();
		public virtual partial bool IDExists(int id) => throw new NotImplementedException();
		public virtual partial int GetID(int index) => throw new NotImplementedException();
		public virtual partial bool GetPropertiesByID(int id, FBTextBoxProperties properties) => throw new NotImplementedException();
		public virtual partial bool SetProperties(int index, FBTextBoxProperties properties) => throw new NotImplementedException();
		public virtual partial bool SetPropertiesByID(int id, FBTextBoxProperties properties) => throw new NotImplementedException();
		public virtual partial bool EditProperties(int index) => throw new NotImplementedException();
		public virtual partial bool EditPropertiesByID(int id) => throw new NotImplementedException();
		public virtual partial bool Delete(int index) => throw new NotImplementedException();
		public virtual partial bool DeleteByID(int id) => throw new NotImplementedException();
		public virtual partial void DistributeTextBoxes() => throw new NotImplementedException();
	}

	public partial class FBSoundsClass
	{
		public int Count => throw new NotImplementedException();
		public virtual partial bool Delete(int index) => throw new NotImplementedException();
		public virtual partial bool IDExists(int id) => throw new NotImplementedException();
		public virtual partial int GetID(int index) => throw new NotImplementedException();
		public virtual partial bool GetProperties(int index, FBSoundProperties properties) => throw new NotImplementedException();
		public virtual partial bool GetPropertiesByID(int id, FBSoundProperties properties) => throw new NotImplementedException();
		public virtual partial bool DeleteByID(int id) => throw new NotImplementedException();
		public virtual partial bool Resynchronise(int index, int newlength) => throw new NotImplementedException();
		public virtual partial bool ResynchroniseByID(int id, int newlength) => throw new NotImplementedException();
		public virtual partial int ExtractSound(int index, string filenameParameter, SoundFormat format) => throw new NotImplementedException();
		public virtual partial void GetObjectPointer(ref int pointer) { pointer = 0; }
	}

	public partial class FBZoomPanObjectsClass
	{
		public virtual partial bool GetProperties(int index, FBZoomPanProperties properties) => throw new NotImplementedException();
		public virtual partial bool SetProperties(int index, FBZoomPanProperties properties) => throw new NotImplementedException();
		public virtual partial bool Delete(int index) => throw new NotImplementedException();
		public virtual partial void GetObjectPointer(out int pointer) { pointer = 0; }
		public virtual partial bool Edit(int index) => throw new NotImplementedException();
	}
}
