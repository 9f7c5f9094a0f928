// Stand-in for the SDK editor's playback, frame and movie-saving members (FBEditor, FBMovie,
// FBGDIBitmap) and its sound mixing (FBSounds), used by the editor sample.
// Playback: a Windows Forms timer shows one frame a tick in the player window (SetPlayerWindow) and
// raises PlayEvent(frame, count); at a frame holding a marker with pause=True or a text box with
// waitclick=True it raises PauseEvent and, if asked to pause, waits there (Play goes on with the next
// frame); a click on the window raises OnClick.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Stubs;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		private Timer timer;
		private bool waitingForClick;
		private Control window;

		public int CurrentFrame { get; set; }
		public MovieSizes MovieSize { get; set; }
		public bool ApplyEffects { get; set; }
		public bool DrawMouseCursor { get; set; }
		/// <summary>Playing, or paused till a click.</summary>
		public bool IsPlaying => (timer != null && timer.Enabled) || waitingForClick;

		public void Play()
		{
			if (Movie == null)
				return;
			if (timer == null)
			{
				timer = new Timer();
				timer.Tick += Tick;
			}
			// Paused till a click at the current frame: playing resumes with the next one.
			if (waitingForClick)
				CurrentFrame++;
			waitingForClick = false;
			timer.Interval = Math.Max(1, 1000 / Math.Max(1, Movie.FramesPerSec));
			timer.Start();
		}

		public void Stop()
		{
			timer?.Stop();
			waitingForClick = false;
		}

		private void Tick(object sender, EventArgs e)
		{
			if (Movie == null)
			{
				Stop();
				return;
			}
			int frame = CurrentFrame, count = Movie.Frames;
			window?.Invalidate();
			Raise(s => s.PlayEvent(frame, count));
			if (frame >= count - 1)
			{
				timer.Stop();
				return;
			}
			bool pause = false;
			if (Movie.File.Objects.Where(k => k.Key == "markers" || k.Key == "textboxes").SelectMany(k => k.Value)
				.Any(o => FBMovieClass.FrameOf(o) == frame && (Flag(o, "pause") || Flag(o, "waitclick"))))
				Raise(s => s.PauseEvent(ref pause));
			if (pause)
			{
				timer.Stop();
				waitingForClick = true;
				return;
			}
			CurrentFrame = frame + 1;
		}

		private static bool Flag(Dictionary<string, string> o, string key)
		{
			string value;
			bool flag;
			return o.TryGetValue(key, out value) && bool.TryParse(value, out flag) && flag;
		}

		public bool GotoFrame(int framenum)
		{
			if (Movie == null || framenum < 0 || framenum >= Movie.Frames)
				return false;
			CurrentFrame = framenum;
			window?.Invalidate();
			return true;
		}

		/// <summary>The window the movie is shown in: its current frame, scaled to the window.</summary>
		public void SetPlayerWindow(long hwnd)
		{
			if (window != null)
			{
				window.Paint -= PaintWindow;
				window.Click -= ClickWindow;
			}
			window = Control.FromHandle(new IntPtr(hwnd));
			if (window == null)
				return;
			window.Paint += PaintWindow;
			window.Click += ClickWindow;
			window.Invalidate();
		}

		private void PaintWindow(object sender, PaintEventArgs e)
		{
			byte[] png = Movie?.ImageAt(CurrentFrame);
			if (png != null)
				using (var image = Image.FromStream(new MemoryStream(png)))
					e.Graphics.DrawImage(image, window.ClientRectangle);
		}

		private void ClickWindow(object sender, EventArgs e)
		{
			Raise(s => s.OnClick());
		}

		/// <summary>Drops each frame image that repeats the one shown before it, with progress.</summary>
		public void Optimise()
		{
			if (Movie == null)
				return;
			List<MovieFile.Frame> frames = Movie.File.Frames;
			byte[] shown = null;
			bool cancel = false;
			Raise(s => s.SetProgressorCaption("Optimizing..."));
			for (int i = 1; i <= frames.Count; i++)
			{
				MovieFile.Frame f = frames[i - 1];
				if (f.Image != null && shown != null && f.Image.SequenceEqual(shown))
				{
					f.Image = null;
					Movie.Changed = true;
				}
				shown = f.Image ?? shown;
				Raise(s => s.ProgressorEvent(frames.Count, i, ref cancel));
			}
		}

		/// <summary>The stand-in draws into no device context: true while a frame is there to copy.</summary>
		public bool CopyCurrentFrame(int hdc)
		{
			return Movie != null && CurrentFrame < Movie.Frames;
		}

		/// <summary>Inserts the frames of another movie (not its objects) at framenum; the number inserted, 0 on failure.</summary>
		public int InsertMovie(string filenameParameter, int framenum)
		{
			MovieFile other;
			try
			{
				other = MovieFile.Load(filenameParameter);
			}
			catch (Exception e) when (e is InvalidDataException || e is IOException || e is UnauthorizedAccessException || e is ArgumentException)
			{
				return 0;
			}
			if (Movie == null || framenum < 0 || framenum > Movie.Frames)
				return 0;
			Movie.ShiftObjects(framenum - 1, other.Frames.Count);
			Movie.File.Frames.InsertRange(framenum, other.Frames);
			Movie.Changed |= other.Frames.Count > 0;
			return other.Frames.Count;
		}

		/// <summary>The stand-in has no zoom/pan dialog: it inserts the properties as given.</summary>
		public bool InsertZoomPanWithDialog(int frameParameter, FBZoomPanProperties @params)
		{
			return InsertZoomPan(frameParameter, @params);
		}

		/// <summary>The stand-in's own version: its assembly's.</summary>
		public string GetSDKVersion()
		{
			return typeof(FBEditorClass).Assembly.GetName().Version.ToString();
		}

		// IFBEditor members no sample calls: the stand-in has none of them.
		void IFBEditor.Pause() => throw new NotSupportedException();
		string IFBEditor.GetVersion() => throw new NotSupportedException();
		void IFBEditor.SetPlayerWindow32(int hwnd) => throw new NotSupportedException();
		void IFBEditor.SetUserPause(int framenum, int PauseID) => throw new NotSupportedException();
		void IFBEditor.RemoveUserPause(int framenum) => throw new NotSupportedException();
		void IFBEditor.RemoveUserPauses() => throw new NotSupportedException();
		bool IFBEditor.FrameWithUserPause(int framenum) => throw new NotSupportedException();
		int IFBEditor.GetFrameUserPauseID(int framenum) => throw new NotSupportedException();
		bool IFBEditor.GotoFrameRealTime(long RealTimeFrameNum) => throw new NotSupportedException();
		bool IFBEditor.DrawCurrentFrame(int DeviceContext, bool DrawCursor) => throw new NotSupportedException();
		void IFBEditor.GetMovieCursor(ref int x, ref int y) => throw new NotSupportedException();
	}

	public partial class FBMovieClass
	{
		public int Width => File.Width;
		public int Height => File.Height;
		public int FramesPerSec => File.FramesPerSec;
		public int Frames => File.Frames.Count;
		public bool IsChanged => Changed;

		public bool Save()
		{
			return Write(File, FileName);
		}

		/// <summary>Writes the movie to a new file, which it is from then on.</summary>
		public bool SaveAs(string filenameParameter)
		{
			if (!Write(File, filenameParameter))
				return false;
			FileName = filenameParameter;
			return true;
		}

		/// <summary>The stand-in has one file layout: the format asked for is named in it.</summary>
		public bool SaveAsUsingFormat(string filenameParameter, FBFileFormats format)
		{
			File.Format = format.ToString();
			return SaveAs(filenameParameter);
		}

		private bool Write(MovieFile movie, string path)
		{
			try
			{
				movie.Save(path);
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException || e is NotSupportedException)
			{
				return false;
			}
			Changed &= movie != File;
			return true;
		}

		/// <summary>Writes frames fromframe..toframe, with the objects on them, as a movie of their own.</summary>
		public bool SaveFramesAsNewMovie(string filenameParameter, int fromframe, int toframe)
		{
			if (fromframe < 0 || toframe >= Frames || fromframe > toframe)
				return false;
			var part = new MovieFile { Width = Width, Height = Height, FramesPerSec = FramesPerSec, Format = File.Format, Files = File.Files };
			part.Frames.AddRange(File.Frames.Skip(fromframe).Take(toframe - fromframe + 1)
				.Select(f => new MovieFile.Frame { CursorX = f.CursorX, CursorY = f.CursorY, Actions = f.Actions, Image = f.Image }));
			part.Frames[0].Image = ImageAt(fromframe);
			foreach (var kind in File.Objects)
				part.Objects[kind.Key] = kind.Value.Where(o => FrameOf(o) >= fromframe && FrameOf(o) <= toframe)
					.Select(o => new Dictionary<string, string>(o) { ["frame"] = (FrameOf(o) - fromframe).ToString() }).ToList();
			return Write(part, filenameParameter);
		}

		/// <summary>Inserts count copies of frame framenum (its image and cursor, not its actions), or blank frames, after it.</summary>
		public bool InsertFrames(int framenum, int count, bool blank)
		{
			if (framenum < 0 || framenum >= Frames || count < 1)
				return false;
			MovieFile.Frame source = File.Frames[framenum];
			byte[] image = null;
			if (blank)
				using (var bitmap = new Bitmap(Width, Height))
				using (var png = new MemoryStream())
				{
					bitmap.Save(png, System.Drawing.Imaging.ImageFormat.Png);
					image = png.ToArray();
				}
			if (blank && framenum + 1 < Frames && File.Frames[framenum + 1].Image == null)
				File.Frames[framenum + 1].Image = ImageAt(framenum);
			ShiftObjects(framenum, count);
			File.Frames.InsertRange(framenum + 1, Enumerable.Range(0, count)
				.Select(i => new MovieFile.Frame { CursorX = source.CursorX, CursorY = source.CursorY, Image = blank && i == 0 ? image : null }));
			Changed = true;
			return true;
		}

		/// <summary>The image shown at a frame: its own, or the last one before it.</summary>
		internal byte[] ImageAt(int frame)
		{
			return File.Frames.Take(frame + 1).Select(f => f.Image).LastOrDefault(i => i != null);
		}

		/// <summary>An object's frame field; -1 for none.</summary>
		internal static int FrameOf(Dictionary<string, string> o)
		{
			string value;
			int frame;
			return o.TryGetValue("frame", out value) && int.TryParse(value, out frame) ? frame : -1;
		}

		/// <summary>Moves the objects on frames after the given one by the given number of frames.</summary>
		internal void ShiftObjects(int after, int by)
		{
			foreach (Dictionary<string, string> o in File.Objects.Values.SelectMany(l => l).Where(o => FrameOf(o) > after).ToList())
				o["frame"] = (FrameOf(o) + by).ToString();
		}
	}

	public partial class FBSoundsClass
	{
		/// <summary>The editor whose movie's sounds these are.</summary>
		internal FBEditorClass Editor;

		public virtual partial int MixAndExtractSounds(string filenameParameter, SoundFormat compressformat, int format, int mp3profile, bool UseBestFormat)
		{
			return MixAndExtractSoundsFrames(filenameParameter, compressformat, format, mp3profile, UseBestFormat, 0, Editor.Movie.Frames - 1);
		}

		/// <summary>
		/// Mixes the sounds (objects of kind "sounds": frame=N, file=ENTRY naming the movie's entry, or
		/// filename=PATH) that are 16-bit PCM WAV and start in fromframe..toframe into one WAV as long
		/// as that range, in the first one's rate and channels. 1 when written; 0 when there is no
		/// such sound, for MP3 (no encoder here) or when the file can't be written.
		/// </summary>
		public virtual partial int MixAndExtractSoundsFrames(string filenameParam, SoundFormat compressformat, int format, int mp3profile, bool UseBestFormat, int fromframe, int toframe)
		{
			FBMovieClass movie = Editor.Movie;
			var clips = new List<KeyValuePair<int, Wave>>();
			foreach (var o in movie.File.Objects.Where(k => k.Key == "sounds").SelectMany(k => k.Value).Where(o => FBMovieClass.FrameOf(o) >= fromframe && FBMovieClass.FrameOf(o) <= toframe))
			{
				string name;
				byte[] data = null;
				if (o.TryGetValue("file", out name))
					movie.File.Files.TryGetValue(name, out data);
				else if (o.TryGetValue("filename", out name) && System.IO.File.Exists(name))
					data = System.IO.File.ReadAllBytes(name);
				Wave wave = data == null ? null : Wave.Read(data);
				if (wave != null && (clips.Count == 0 || wave.Rate == clips[0].Value.Rate && wave.Channels == clips[0].Value.Channels))
					clips.Add(new KeyValuePair<int, Wave>(FBMovieClass.FrameOf(o) - fromframe, wave));
			}
			if (clips.Count == 0 || compressformat == SoundFormat.SoundFormat_MP3)
				return 0;
			Wave first = clips[0].Value;
			Func<int, int> at = frame => (int)((long)frame * first.Rate / movie.FramesPerSec) * first.Channels;
			var mix = new int[at(toframe - fromframe + 1)];
			foreach (var clip in clips)
				for (int i = 0; i < clip.Value.Samples.Length && at(clip.Key) + i < mix.Length; i++)
					mix[at(clip.Key) + i] += clip.Value.Samples[i];
			var bytes = new byte[44 + 2 * mix.Length];
			using (var w = new BinaryWriter(new MemoryStream(bytes)))
			{
				w.Write(0x46464952); w.Write(bytes.Length - 8); w.Write(0x45564157); w.Write(0x20746D66); w.Write(16);
				w.Write((short)1); w.Write((short)first.Channels); w.Write(first.Rate); w.Write(first.Rate * first.Channels * 2);
				w.Write((short)(first.Channels * 2)); w.Write((short)16); w.Write(0x61746164); w.Write(2 * mix.Length);
				foreach (int s in mix)
					w.Write((short)Math.Max(short.MinValue, Math.Min(short.MaxValue, s)));
			}
			try
			{
				System.IO.File.WriteAllBytes(filenameParam, bytes);
				return 1;
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException || e is NotSupportedException)
			{
				return 0;
			}
		}

		/// <summary>A 16-bit PCM WAV's rate, channels and samples.</summary>
		internal sealed class Wave
		{
			public int Rate, Channels;
			public short[] Samples;

			/// <summary>Null for anything but a 16-bit PCM WAV.</summary>
			public static Wave Read(byte[] data)
			{
				if (data.Length < 12 || BitConverter.ToInt32(data, 0) != 0x46464952 || BitConverter.ToInt32(data, 8) != 0x45564157)
					return null;
				Wave wave = null;
				for (int at = 12; at + 8 <= data.Length; at += 8 + BitConverter.ToInt32(data, at + 4) + (BitConverter.ToInt32(data, at + 4) & 1))
				{
					int id = BitConverter.ToInt32(data, at), size = Math.Min(BitConverter.ToInt32(data, at + 4), data.Length - at - 8);
					if (id == 0x20746D66 && size >= 16 && BitConverter.ToInt16(data, at + 8) == 1 && BitConverter.ToInt16(data, at + 22) == 16)
						wave = new Wave { Channels = BitConverter.ToInt16(data, at + 10), Rate = BitConverter.ToInt32(data, at + 12) };
					else if (id == 0x61746164 && wave != null)
					{
						wave.Samples = new short[size / 2];
						Buffer.BlockCopy(data, at + 8, wave.Samples, 0, size / 2 * 2);
						return wave;
					}
				}
				return null;
			}
		}
	}

	/// <summary>A GDI bitmap of the SDK; the stand-in hands out no GDI handles (they answer 0).</summary>
	public class FBGDIBitmap
	{
		public bool Create(int width, int height, int bits) => width > 0 && height > 0 && bits > 0;
		public int GetContext() => 0;
		public int GetHandle() => 0;
	}
}
