// Stand-in for the SDK's native recorder object and its capture driver (BBFlashBackRecorder.FBRecorderClass):
// while recording it captures the selected monitor and the cursor at FramesPerSec, skips frames while
// paused, and on Stop writes the movie (stubs/Shared/MovieFile.cs) to Filename. The driver is a flag;
// one virtual sound device with three sources is presented; no sound is captured, no input level read.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using Stubs;

namespace BBFlashBackRecorder
{
	[Guid("82827280-3592-4798-8ED8-7CB9370168C9"), ClassInterface(ClassInterfaceType.None)]
	public class FBRecorderClass : IFBRecorder, IConnectionPointContainer, IDisposable
	{
		private const int ErrNoFile = 1, ErrFrameRate = 2, ErrCapture = 3, ErrWrite = 4, ErrMonitor = 5;
		private static readonly string[] errorTexts = { null, "No output file name is set.",
			"The frame rate must be at least 1 frame per second.", "The screen could not be captured.",
			"The movie file could not be written.", "There is no such monitor." };
		private static readonly string[] devices = { "Virtual Sound Device" };
		private static readonly string[] sourceNames = { "Line In", "Microphone", "Stereo Mix" };
		private static readonly int[] waveIds = { 0, 1, -1 }, componentTypes = { 4098, 4099, 4104 };

		private readonly ConnectionPoints points = new ConnectionPoints(typeof(_IFBRecorderEvents));
		private readonly HashSet<int> windows = new HashSet<int>();
		/// <summary>Recording time, stopped while paused.</summary>
		private readonly Stopwatch clock = new Stopwatch();
		private List<MovieFile.Frame> captured;
		private Rectangle area;
		private Timer timer;
		private bool driver;
		private int monitor, loadedSources;

		public string RuntimeLicence { get; set; }
		public string Filename { get; set; } = "";
		public bool EnableLogging { get; set; }
		public int RecordMode { get; set; } = 1;
		public int CompatibilityMode { get; set; }
		public int FramesPerSec { get; set; } = 10;
		public bool RecordMouseCursor { get; set; } = true;
		public bool DisableHardwareAcceleration { get; set; }
		public bool IsRecording => timer != null;
		public bool Pause
		{
			get { return IsRecording && !clock.IsRunning; }
			set { if (value) clock.Stop(); else if (IsRecording) clock.Start(); }
		}
		/// <summary>Milliseconds from Start to the first frame captured.</summary>
		public int ActualStartOffset { get; private set; }
		public int MonitorsCount => Screen.AllScreens.Length;
		public bool RecordSound { get; set; }
		public int SoundDevice { get; set; }
		public int SoundSource { get; set; }
		public int SoundDevicesCount => devices.Length;
		public int SoundSourcesCount => loadedSources;
		public int VistaSoundSourcesCount => sourceNames.Length;
		public int VistaSoundSource { get; set; }
		public string VistaSoundSourceName { get; set; } = "";
		public bool VistaRecordDualSources { get; set; }
		public bool VistaRecordMicrophone { get; set; }
		public int VistaMicrophoneID { get; set; }
		public bool EnableSoundInputQuery { get; set; }
		public int SoundInputMaximum => 0;
		public int SoundInputValue => 0;

		public bool Start()
		{
			if (IsRecording)
				return false;
			if (string.IsNullOrEmpty(Filename))
				return Error(ErrNoFile);
			if (FramesPerSec < 1)
				return Error(ErrFrameRate);
			area = Screen.AllScreens[monitor].Bounds;
			captured = new List<MovieFile.Frame>();
			clock.Restart();
			if (!Capture())
				return false;
			ActualStartOffset = (int)clock.ElapsedMilliseconds;
			timer = new Timer { Interval = Math.Max(1, 1000 / FramesPerSec) };
			timer.Tick += (s, e) => { if (clock.IsRunning && !Capture()) timer.Stop(); };
			timer.Start();
			return true;
		}

		private bool Capture()
		{
			var frame = new MovieFile.Frame { CursorX = -1, CursorY = -1 };
			try
			{
				if (RecordMouseCursor)
				{
					frame.CursorX = Cursor.Position.X - area.X;
					frame.CursorY = Cursor.Position.Y - area.Y;
				}
				using (var bitmap = new Bitmap(area.Width, area.Height))
				using (var png = new MemoryStream())
				{
					using (var g = Graphics.FromImage(bitmap))
						g.CopyFromScreen(area.Location, Point.Empty, area.Size);
					bitmap.Save(png, ImageFormat.Png);
					frame.Image = png.ToArray();
				}
			}
			catch (Exception)
			{
				return Error(ErrCapture);
			}
			// A capture slower than the frame rate repeats the last frame, so the movie keeps real time.
			for (long due = clock.ElapsedMilliseconds * FramesPerSec / 1000; captured.Count > 0 && captured.Count < due; )
				captured.Add(captured[captured.Count - 1]);
			captured.Add(frame);
			return true;
		}

		/// <summary>Ends the recording and writes the movie, reporting each frame put in it.</summary>
		public bool Stop()
		{
			if (!IsRecording)
				return false;
			timer.Dispose();
			timer = null;
			clock.Reset();
			var movie = new MovieFile { Width = area.Width, Height = area.Height, FramesPerSec = FramesPerSec };
			foreach (MovieFile.Frame frame in captured)
			{
				movie.Frames.Add(frame);
				points.Raise<_IFBRecorderEvents>(s => s.CloseFilesProgress(movie.Frames.Count, captured.Count));
			}
			captured = null;
			try
			{
				movie.Save(Filename.Replace('\\', Path.DirectorySeparatorChar));
			}
			catch (Exception)
			{
				return Error(ErrWrite);
			}
			points.Raise<_IFBRecorderEvents>(s => s.OnCloseOutputFile());
			return true;
		}

		private bool Error(int code)
		{
			points.Raise<_IFBRecorderEvents>(s => s.OnError(code));
			return false;
		}

		public string GetErrorText(int errorCode)
		{
			return errorCode > 0 && errorCode < errorTexts.Length ? errorTexts[errorCode] : "Unknown error " + errorCode + ".";
		}

		public bool AddWndToList(int hwnd)
		{
			return windows.Add(hwnd);
		}

		public int GetCurrentMonitor()
		{
			return monitor;
		}

		public void SelectMonitor(int index)
		{
			if (index < 0 || index >= MonitorsCount)
				Error(ErrMonitor);
			else
				monitor = index;
		}

		public bool IsDriverVersionOK()
		{
			return driver;
		}

		/// <summary>The result's high word: 0 installed now, 2 it was installed already.</summary>
		public int InstallDriver()
		{
			int code = driver ? 2 : 0;
			driver = true;
			return code << 16;
		}

		/// <summary>The result's high word: 0 uninstalled now, 2 it was not installed.</summary>
		public int UninstallDriver()
		{
			int code = driver ? 0 : 2;
			driver = false;
			return code << 16;
		}

		public void GetSoundDevice(int index, out string name, out int id)
		{
			name = devices[index];
			id = index;
		}

		public void GetSoundSources(int deviceId)
		{
			loadedSources = deviceId >= 0 && deviceId < devices.Length ? sourceNames.Length : 0;
		}

		public void GetSoundSource(int index, out int lineID, out int mUXControlID, out int muteControlID, out int volControlID, out int componentType)
		{
			componentType = componentTypes[index];
			lineID = index;
			mUXControlID = 1;
			muteControlID = 10 + index;
			volControlID = 20 + index;
		}

		public void GetVistaSoundSource(int index, out string deviceName, out string sourceName, out string sourceFullName, out int waveID, out int componentType)
		{
			sourceName = sourceNames[index];
			deviceName = devices[0];
			sourceFullName = sourceName + " (" + deviceName + ")";
			waveID = waveIds[index];
			componentType = componentTypes[index];
		}

		/// <summary>
		/// This stub checks only the device index. lineID and value are ignored and no volume
		/// changes, whereas the real recorder sets that line's volume.
		/// </summary>
		public void SetSoundLineVolume(int deviceId, int lineID, int value)
		{
			if (deviceId < 0 || deviceId >= devices.Length)
				throw new ArgumentOutOfRangeException(nameof(deviceId));
		}

		/// <summary>
		/// This stub's body is empty, so no volume is set, whereas the real recorder sets the
		/// volume of the source with that wave ID.
		/// </summary>
		public void SetVistaSoundVolumeValue(int waveID, int value) { }

		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
		{
			points.FindConnectionPoint(ref riid, out ppCP);
		}

		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
		{
			points.EnumConnectionPoints(out ppEnum);
		}

		public void Dispose()
		{
			timer?.Dispose();
			timer = null;
		}
	}
}
