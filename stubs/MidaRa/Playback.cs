// Stand-in for the SDK editor's playback, frame and movie-saving members (FBEditor, FBMovie,
// FBGDIBitmap), used by the editor sample.
using System;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		public int CurrentFrame { get; set; }
		public MovieSizes MovieSize { get; set; }
		public bool ApplyEffects { get; set; }
		public bool DrawMouseCursor { get; set; }
		public bool IsPlaying => throw new NotImplementedException();
		public void Play() => throw new NotImplementedException();
		public void Stop() => throw new NotImplementedException();
		public void Pause() => throw new NotImplementedException();
		public bool GotoFrame(int framenum) => throw new NotImplementedException();
		public void Optimise() => throw new NotImplementedException();
		public bool CopyCurrentFrame(int hdc) => throw new NotImplementedException();
		public int InsertMovie(string filenameParameter, int framenum) => throw new NotImplementedException();
		public bool InsertZoomPanWithDialog(int frameParameter, FBZoomPanProperties @params) => throw new NotImplementedException();
		public string GetSDKVersion() => throw new NotImplementedException();
		public string GetVersion() => throw new NotImplementedException();
		public void SetPlayerWindow(long hwnd) => throw new NotImplementedException();
		public void SetPlayerWindow32(int hwnd) => throw new NotImplementedException();
		public void SetUserPause(int framenum, int PauseID) => throw new NotImplementedException();
		public void RemoveUserPause(int framenum) => throw new NotImplementedException();
		public void RemoveUserPauses() => throw new NotImplementedException();
		public bool FrameWithUserPause(int framenum) => throw new NotImplementedException();
		public int GetFrameUserPauseID(int framenum) => throw new NotImplementedException();
		public bool GotoFrameRealTime(long RealTimeFrameNum) => throw new NotImplementedException();
		public bool DrawCurrentFrame(int DeviceContext, bool DrawCursor) => throw new NotImplementedException();
		public void GetMovieCursor(ref int x, ref int y) => throw new NotImplementedException();
	}

	public partial class FBMovieClass
	{
		public int Width => File.Width;
		public int Height => File.Height;
		public int FramesPerSec => File.FramesPerSec;
		public int Frames => File.Frames.Count;
		public bool IsChanged => Changed;
		public bool Save() => throw new NotImplementedException();
		public bool SaveAs(string filenameParameter) => throw new NotImplementedException();
		public bool SaveAsUsingFormat(string filenameParameter, FBFileFormats format) => throw new NotImplementedException();
		public bool SaveFramesAsNewMovie(string filenameParameter, int fromframe, int toframe) => throw new NotImplementedException();
		public bool InsertFrames(int framenum, int count, bool blank) => throw new NotImplementedException();
	}

	public partial class FBSoundsClass
	{
		public virtual partial int MixAndExtractSounds(string filenameParameter, SoundFormat compressformat, int format, int mp3profile, bool UseBestFormat) => throw new NotImplementedException();
		public virtual partial int MixAndExtractSoundsFrames(string filenameParam, SoundFormat compressformat, int format, int mp3profile, bool UseBestFormat, int fromframe, int toframe) => throw new NotImplementedException();
	}

	/// <summary>A GDI bitmap of the SDK; the stand-in hands out no GDI handles (they answer 0).</summary>
	public class FBGDIBitmap
	{
		public bool Create(int width, int height, int bits) => throw new NotImplementedException();
		public int GetContext() => throw new NotImplementedException();
		public int GetHandle() => throw new NotImplementedException();
	}
}
