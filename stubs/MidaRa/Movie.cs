// Stand-in for the SDK's movie object (FBMovie), which the editor's Load hands out: the movie file
// (stubs/Shared/MovieFile.cs) held in memory while the editor works on it.
// Markers are the movie's objects of kind "markers" (fields frame=N, name=TEXT, ...).
using Stubs;

namespace MidaRa
{
	public partial class FBMovieClass : FBMovie
	{
		internal readonly FBEditorClass Editor;
		internal readonly MovieFile File;
		/// <summary>The file the movie was loaded from (Save writes it back there).</summary>
		internal string FileName;
		/// <summary>Set by every change; IsChanged reports it.</summary>
		internal bool Changed;

		internal FBMovieClass(FBEditorClass editor, MovieFile file, string fileName)
		{
			Editor = editor;
			File = file;
			FileName = fileName;
		}

		/// <summary>Closes the movie: the editor no longer holds it.</summary>
		public void Close()
		{
			if (Editor.Movie == this)
				Editor.Movie = null;
		}
	}
}
