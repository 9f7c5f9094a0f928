// Stand-in for the SDK editor's movie objects: markers, text boxes, bitmaps, sounds and zoom/pans,
// their property objects and collections (FBEditor's Insert*/Get* members), used by the editor sample.
// Each object is a set of fields of the movie file (stubs/Shared/MovieFile.cs), of kind "markers",
// "textboxes", "images", "sounds" or "zoompans": id=N, frame=N, each property by its lower-case name
// (name, pause, textboxtext, waitclick, filename ...) and, for an image or sound, file=ENTRY, the
// movie's own copy of the file it was made from. The stand-in has no options dialogs: ShowOptions
// inserts the default values, EditPropertiesByID answers whether the object is there.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		/// <summary>The last id given to a movie object.</summary>
		internal int LastObjectId;

		/// <summary>The fields of a new object of each kind, before its properties are set.</summary>
		private static readonly Dictionary<string, Dictionary<string, string>> Defaults = new[] {
			"markers name=Marker pause=False",
			"textboxes width=200 height=100 originx=10 originy=10 opacity=100 waitclick=False texttime=3000 textboxtext=Text fontname=Arial fontsize=10 fontstyle=0",
			"images width=100 height=100 originx=10 originy=10 opacity=100 waitclick=False duration=3000 name=",
			"sounds filename=" }
			.Select(s => s.Split(' ')).ToDictionary(w => w[0], w => w.Skip(1).Select(f => f.Split('=')).ToDictionary(f => f[0], f => f[1]));

		/// <summary>Inserts an object at CurrentFrame; fileField names the field holding the path of
		/// the file it is made from (false when that file is not there, or for a sound, not one the
		/// mixer reads).</summary>
		private bool Insert(string kind, object properties, string fileField)
		{
			if (Movie == null)
				return false;
			var fields = MovieObjects.Read(properties);
			if (fields["showoptions"] == "True")
				fields = new Dictionary<string, string>(Defaults[kind]);
			fields.Remove("showoptions");
			string path = fileField == null ? "" : fields[fileField];
			if (path != "" && (!File.Exists(path) || kind == "sounds" && FBSoundsClass.Wave.Read(File.ReadAllBytes(path)) == null))
				return false;
			int id = new MovieObjects(this, kind).Insert(fields, CurrentFrame);
			if (path != "")
				Movie.File.Files[fields["file"] = kind + "/" + id + Path.GetExtension(path)] = File.ReadAllBytes(path);
			return true;
		}

		public bool InsertMarker(FBMarkerProperties properties) => Insert("markers", properties, null);
		public bool InsertTextBox(FBTextBoxProperties properties) => Insert("textboxes", properties, null);
		public bool InsertImage(FBBitmapProperties properties) => Insert("images", properties, "name");
		public bool InsertSound(FBSoundProperties properties) => Insert("sounds", properties, "filename");
		public void GetDefaultTextBoxProperties(FBTextBoxProperties properties) => MovieObjects.Fill(properties, Defaults["textboxes"]);
		public void GetDefaultImageProperties(FBBitmapProperties properties) => MovieObjects.Fill(properties, Defaults["images"]);
		public FBMarkers GetMarkers() => new FBMarkersClass { Editor = this };
		public FBTextBoxes GetTextBoxes() => new FBTextBoxesClass { Editor = this };
		public FBBitmaps GetBitmaps() => new FBBitmapsClass { Editor = this };
		public FBSounds GetSounds() => new FBSoundsClass { Editor = this };

		/// <summary>A zoom/pan starting at the frame (the stand-in neither zooms nor pans).</summary>
		public bool InsertZoomPan(int frameParameter, FBZoomPanProperties properties)
		{
			if (Movie == null || frameParameter < 0 || frameParameter >= Movie.File.Frames.Count)
				return false;
			new MovieObjects(this, "zoompans").Insert(new Dictionary<string, string>(), frameParameter);
			return true;
		}

		// Members no sample calls: the stand-in has none of them.
		public FBZoomPanObjects GetZoomPanObjects() => throw new NotSupportedException();
		public void GetZoomPanRect(int framenum, out int rx, out int ry, out int rwidth, out int rheight) => throw new NotSupportedException();
	}

	/// <summary>The loaded movie's objects of one kind, by position (in frame order) or by id.</summary>
	internal sealed class MovieObjects
	{
		private readonly FBEditorClass editor;
		private readonly string kind;

		internal MovieObjects(FBEditorClass editor, string kind)
		{
			this.editor = editor;
			this.kind = kind;
		}

		/// <summary>The objects; one written by hand without an id gets one.</summary>
		private List<Dictionary<string, string>> List
		{
			get
			{
				var list = editor.Movie.File.GetObjects(kind);
				foreach (var o in list.Where(o => !o.ContainsKey("id")))
					o["id"] = NewId(list).ToString(CultureInfo.InvariantCulture);
				return list;
			}
		}

		/// <summary>An id above those of the list and those the editor has handed out (none comes back after a delete).</summary>
		private int NewId(List<Dictionary<string, string>> list)
		{
			return editor.LastObjectId = Math.Max(editor.LastObjectId, list.Select(o => Int(o, "id")).DefaultIfEmpty(0).Max()) + 1;
		}

		private static int Int(Dictionary<string, string> o, string key)
		{
			string value;
			int n;
			return o.TryGetValue(key, out value) && int.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, out n) ? n : 0;
		}

		internal int Count => List.Count;

		internal int IndexOf(int id) => List.FindIndex(o => Int(o, "id") == id);

		/// <summary>The id of the object at index; 0 for none.</summary>
		internal int GetID(int index) => index >= 0 && index < Count ? Int(List[index], "id") : 0;

		/// <summary>Adds the object at the frame, after those on the frames up to it; its new id.</summary>
		internal int Insert(Dictionary<string, string> fields, int frame)
		{
			var list = List;
			int id = NewId(list);
			fields["id"] = id.ToString(CultureInfo.InvariantCulture);
			fields["frame"] = frame.ToString(CultureInfo.InvariantCulture);
			list.Insert(list.FindLastIndex(o => Int(o, "frame") <= frame) + 1, fields);
			editor.Movie.Changed = true;
			return id;
		}

		internal bool GetProperties(int index, object properties)
		{
			if (index < 0 || index >= Count)
				return false;
			Fill(properties, List[index]);
			return true;
		}

		/// <summary>Removes the object at index, with the movie's copy of its file.</summary>
		internal bool Delete(int index)
		{
			var list = List;
			if (index < 0 || index >= list.Count)
				return false;
			string file;
			if (list[index].TryGetValue("file", out file))
				editor.Movie.File.Files.Remove(file);
			list.RemoveAt(index);
			editor.Movie.Changed = true;
			return true;
		}

		private static IEnumerable<PropertyInfo> Properties(object properties)
		{
			return properties.GetType().GetProperties().Where(p => p.CanRead && p.CanWrite);
		}

		/// <summary>The properties as fields, by their lower-case names.</summary>
		internal static Dictionary<string, string> Read(object properties)
		{
			return Properties(properties).ToDictionary(p => p.Name.ToLowerInvariant(), p => Convert.ToString(p.GetValue(properties), CultureInfo.InvariantCulture));
		}

		/// <summary>Sets each property that has a field.</summary>
		internal static void Fill(object properties, Dictionary<string, string> fields)
		{
			string value;
			foreach (PropertyInfo p in Properties(properties))
				if (fields.TryGetValue(p.Name.ToLowerInvariant(), out value))
					p.SetValue(properties, Convert.ChangeType(value, p.PropertyType, CultureInfo.InvariantCulture));
		}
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
		public virtual partial void GetSoundClipProperties(int index, FBSoundClip properties) => throw new NotSupportedException();
		public virtual partial void SetSoundClipProperties(int index, FBSoundClip properties) => throw new NotSupportedException();
	}

	public partial class FBZoomPanPropertiesClass
	{
		public virtual partial void GetObjectPointer(out int pointer) { pointer = 0; }
		public virtual partial int GetCurveValue(int CurveIndex) => throw new NotSupportedException();
		public virtual partial void SetCurveValue(int CurveIndex, int CurveValue) => throw new NotSupportedException();
	}

	public class FBMarkersClass : FBMarkers
	{
		internal FBEditorClass Editor;
		private MovieObjects Items => new MovieObjects(Editor, "markers");
		public int Count => Items.Count;
		public bool GetProperties(int index, FBMarkerProperties properties) => Items.GetProperties(index, properties);
		public bool GetPropertiesByID(int id, FBMarkerProperties properties) => Items.GetProperties(Items.IndexOf(id), properties);
		public int GetID(int index) => Items.GetID(index);
		public bool IDExists(int id) => Items.IndexOf(id) >= 0;
		public bool Delete(int index) => Items.Delete(index);
		public bool DeleteByID(int id) => Items.Delete(Items.IndexOf(id));
		public bool EditPropertiesByID(int id) => IDExists(id);
	}

	public class FBBitmapsClass : IFBBitmaps, FBBitmaps
	{
		internal FBEditorClass Editor;
		private MovieObjects Items => new MovieObjects(Editor, "images");
		public int Count => Items.Count;
		public bool GetProperties(int index, FBBitmapProperties properties) => Items.GetProperties(index, properties);
		public bool IDExists(int id) => Items.IndexOf(id) >= 0;
		public int GetID(int index) => Items.GetID(index);
		public bool GetPropertiesByID(int id, FBBitmapProperties properties) => Items.GetProperties(Items.IndexOf(id), properties);
		public bool EditPropertiesByID(int id) => IDExists(id);
		public bool Delete(int index) => Items.Delete(index);
		public bool DeleteByID(int id) => Items.Delete(Items.IndexOf(id));
		public bool SetProperties(int index, FBBitmapProperties properties) => throw new NotSupportedException();
		public bool SetPropertiesByID(int id, FBBitmapProperties properties) => throw new NotSupportedException();
		public bool EditProperties(int index) => throw new NotSupportedException();
	}

	public partial class FBTextBoxesClass
	{
		internal FBEditorClass Editor;
		private MovieObjects Items => new MovieObjects(Editor, "textboxes");
		public int Count => Items.Count;
		public virtual partial bool GetProperties(int index, FBTextBoxProperties properties) => Items.GetProperties(index, properties);
		public virtual partial bool IDExists(int id) => Items.IndexOf(id) >= 0;
		public virtual partial int GetID(int index) => Items.GetID(index);
		public virtual partial bool GetPropertiesByID(int id, FBTextBoxProperties properties) => Items.GetProperties(Items.IndexOf(id), properties);
		public virtual partial bool EditPropertiesByID(int id) => IDExists(id);
		public virtual partial bool Delete(int index) => Items.Delete(index);
		public virtual partial bool DeleteByID(int id) => Items.Delete(Items.IndexOf(id));
		public virtual partial bool SetProperties(int index, FBTextBoxProperties properties) => throw new NotSupportedException();
		public virtual partial bool SetPropertiesByID(int id, FBTextBoxProperties properties) => throw new NotSupportedException();
		public virtual partial bool EditProperties(int index) => throw new NotSupportedException();
		public virtual partial void DistributeTextBoxes() => throw new NotSupportedException();
	}

	public partial class FBSoundsClass
	{
		private MovieObjects Items => new MovieObjects(Editor, "sounds");
		public int Count => Items.Count;
		public virtual partial bool Delete(int index) => Items.Delete(index);
		public virtual partial bool IDExists(int id) => Items.IndexOf(id) >= 0;
		public virtual partial int GetID(int index) => Items.GetID(index);
		public virtual partial bool GetProperties(int index, FBSoundProperties properties) => Items.GetProperties(index, properties);
		public virtual partial bool GetPropertiesByID(int id, FBSoundProperties properties) => Items.GetProperties(Items.IndexOf(id), properties);
		public virtual partial bool DeleteByID(int id) => Items.Delete(Items.IndexOf(id));
		public virtual partial bool Resynchronise(int index, int newlength) => throw new NotSupportedException();
		public virtual partial bool ResynchroniseByID(int id, int newlength) => throw new NotSupportedException();
		public virtual partial int ExtractSound(int index, string filenameParameter, SoundFormat format) => throw new NotSupportedException();
		public virtual partial void GetObjectPointer(ref int pointer) { pointer = 0; }
	}

	public partial class FBZoomPanObjectsClass
	{
		public virtual partial bool GetProperties(int index, FBZoomPanProperties properties) => throw new NotSupportedException();
		public virtual partial bool SetProperties(int index, FBZoomPanProperties properties) => throw new NotSupportedException();
		public virtual partial bool Delete(int index) => throw new NotSupportedException();
		public virtual partial void GetObjectPointer(out int pointer) { pointer = 0; }
		public virtual partial bool Edit(int index) => throw new NotSupportedException();
	}
}
