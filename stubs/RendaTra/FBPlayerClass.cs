// Stand-in for the SDK's player ActiveX object (RendaTra.FBPlayerClass): loads a movie in the
// stand-ins' own format (stubs/Shared/MovieFile.cs) and plays it on a Windows Forms timer, raising
// its events on the connection points. It draws nothing; a method the samples never call throws.
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;
using Stubs;

namespace RendaTra
{
	public partial class FBPlayerClass : IConnectionPointContainer, IDisposable
	{
		private readonly ConnectionPoints points = new ConnectionPoints(typeof(_IFBPlayerEvents));
		private _IFBPlayerEvents_EventProvider provider;
		private MovieFile movie;
		private Timer timer;
		private bool playing, pause;
		private int currentFrame;

		/// <summary>Loads the movie named by Filename, reporting OnLoading frame by frame; false if it can't be read.</summary>
		public virtual partial bool LoadFile()
		{
			Stop();
			try
			{
				movie = MovieFile.Load(Filename);
			}
			catch (Exception)
			{
				movie = null;
				return false;
			}
			for (int i = 1; i <= Frames; i++)
				points.Raise<_IFBPlayerEvents>(s => s.OnLoading(i, Frames));
			return true;
		}

		/// <summary>Plays from the current frame (from the first once at the end), FramesPerSec x MovieSpeed frames a second.</summary>
		public virtual partial bool Play()
		{
			if (Frames == 0)
				return false;
			if (currentFrame >= Frames - 1)
				currentFrame = 0;
			playing = true;
			pause = false;
			StartTimer();
			return true;
		}

		/// <summary>Ends playback and goes back to the first frame.</summary>
		public virtual partial void Stop()
		{
			timer?.Stop();
			playing = pause = false;
			currentFrame = 0;
		}

		private void StartTimer()
		{
			if (timer == null)
			{
				timer = new Timer();
				timer.Tick += Tick;
			}
			timer.Interval = Math.Max(1, (int)(1000 / (FramesPerSec * MovieSpeed)));
			timer.Start();
		}

		/// <summary>Advances a frame; the last frame pauses playback (OnPause there), or when Looped
		/// playing goes on from the first frame.</summary>
		private void Tick(object sender, EventArgs e)
		{
			if (currentFrame < Frames - 1 || Looped)
			{
				int frame = currentFrame = (currentFrame + 1) % Frames;
				points.Raise<_IFBPlayerEvents>(s => s.OnCurrentFrameChanged(frame));
			}
			if (playing && !Looped && currentFrame >= Frames - 1)
				Pause = true;
		}

		/// <summary>While playing, true stops the timer and raises OnPause, false goes on.</summary>
		public virtual bool Pause
		{
			get { return pause; }
			set
			{
				if (value == pause)
					return;
				pause = value;
				if (!playing)
					return;
				if (!pause)
				{
					StartTimer();
					return;
				}
				timer.Stop();
				int frame = currentFrame;
				points.Raise<_IFBPlayerEvents>(s => s.OnPause(frame));
			}
		}

		public virtual bool IsMovieLoaded => movie != null;
		public virtual int Frames => movie?.Frames.Count ?? 0;
		public virtual int FramesPerSec => movie?.FramesPerSec ?? 0;
		public virtual int MovieWidth => movie?.Width ?? 0;
		public virtual int MovieHeight => movie?.Height ?? 0;
		public virtual int CurrentFrame => currentFrame;
		/// <summary>Length and CurrentTime are in milliseconds.</summary>
		public virtual int Length => Milliseconds(Frames);
		public virtual int CurrentTime => Milliseconds(currentFrame);
		private int Milliseconds(int frames) => FramesPerSec > 0 ? (int)(frames * 1000L / FramesPerSec) : 0;
		/// <summary>No window handle crosses as a 32-bit int here.</summary>
		public virtual int HWND => 0;
		public virtual string CLSID => GetType().GUID.ToString("B").ToUpperInvariant();
		/// <summary>The stand-in's movies hold no webcam stream.</summary>
		public virtual bool HasWebCamVideo => false;
		public virtual int MonitorsCount => Screen.AllScreens.Length;
		public virtual int MarkersCount => throw Unused();

		// Plain settings: kept as they are set.
		public virtual string Filename { get; set; } = "";
		public virtual int Zoom { get; set; } = 100;
		public virtual double MovieSpeed { get; set; } = 1;
		public virtual bool Enabled { get; set; } = true;
		public virtual uint BackColor { get; set; }
		public virtual bool IsToolbarVisible { get; set; }
		public virtual bool IsToolbarDocked { get; set; }
		public virtual bool Smoothing { get; set; }
		public virtual string HTTPFilename { get; set; } = "";
		public virtual bool Autoscroll { get; set; }
		public virtual bool Looped { get; set; }
		public virtual bool UnpauseByClick { get; set; }
		public virtual int PopupMenuItems { get; set; }
		public virtual string BackgroundText { get; set; } = "";
		public virtual int CacheType { get; set; }
		public virtual bool CacheEnabled { get; set; }
		public virtual int CacheMemoryLimit { get; set; }
		public virtual int CacheDiskLimit { get; set; }
		public virtual int CacheFramesFrequency { get; set; }
		public virtual int CacheCompressionType { get; set; }
		public virtual int BackgroundColor { get; set; }
		public virtual int BackgroundTextColor { get; set; }
		public virtual int ToolbarColor { get; set; }
		public virtual bool FullScreen { get; set; }
		public virtual bool EnableLogging { get; set; }
		public virtual int WebCamVideoPositionX { get; set; }
		public virtual int WebCamVideoPositionY { get; set; }
		public virtual bool ToolbarDisabled { get; set; }
		public virtual bool DisableFullScreenDblClick { get; set; }
		public virtual bool HighlightMouseClicks { get; set; }
		public virtual bool UseGDIOnly { get; set; }
		public virtual bool MuteSound { get; set; }
		public virtual bool DisablePopupMenu { get; set; }
		public virtual int EventsDataBufferSize { get; set; }

		// Events, through the interop's own event provider and sink helpers.
		private _IFBPlayerEvents_Event Events => provider ?? (provider = new _IFBPlayerEvents_EventProvider(this));
		public virtual event _IFBPlayerEvents_OnLoadingEventHandler OnLoading { add { Events.OnLoading += value; } remove { Events.OnLoading -= value; } }
		public virtual event _IFBPlayerEvents_OnPauseEventHandler OnPause { add { Events.OnPause += value; } remove { Events.OnPause -= value; } }
		public virtual event _IFBPlayerEvents_OnFrameWithObjectEventHandler OnFrameWithObject { add { Events.OnFrameWithObject += value; } remove { Events.OnFrameWithObject -= value; } }
		public virtual event _IFBPlayerEvents_OnCurrentFrameChangedEventHandler OnCurrentFrameChanged { add { Events.OnCurrentFrameChanged += value; } remove { Events.OnCurrentFrameChanged -= value; } }

		/// <summary>
		/// An IID with no connection point here throws ArgumentException, unlike a COM connection
		/// point container, which answers CONNECT_E_NOCONNECTION, seen through interop as a
		/// COMException.
		/// </summary>
		public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) => points.FindConnectionPoint(ref riid, out ppCP);
		public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => points.EnumConnectionPoints(out ppEnum);

		public void Dispose()
		{
			timer?.Dispose();
			provider?.Dispose();
		}

		private static NotSupportedException Unused([CallerMemberName] string name = null)
		{
			return new NotSupportedException("The player stand-in does not provide " + name + ".");
		}

		// Not called by the samples.
		public virtual partial void FirstFrame() => throw Unused();
		public virtual partial void LastFrame() => throw Unused();
		public virtual partial void UnloadFile() => throw Unused();
		public virtual partial void GotoFrame(int frame) => throw Unused();
		public virtual partial string GetMarkerText(int index) => throw Unused();
		public virtual partial void GotoMarker(string text) => throw Unused();
		public virtual partial void GotoMarkerNum(int index) => throw Unused();
		public virtual partial bool FrameWithMarker(int FrameNum) => throw Unused();
		public virtual partial bool FrameWithPause(int FrameNum) => throw Unused();
		public virtual partial string GetFrameMarkerText(int FrameNum) => throw Unused();
		public virtual partial int GetMarkerFrameNum(int MarkerNum) => throw Unused();
		public virtual partial void SetUserPause(int FrameNum, int PauseID) => throw Unused();
		public virtual partial void RemoveUserPause(int FrameNum) => throw Unused();
		public virtual partial void RemoveUserPauses() => throw Unused();
		public virtual partial bool FrameWithUserPause(int FrameNum) => throw Unused();
		public virtual partial int GetFrameUserPauseId(int FrameNum) => throw Unused();
		public virtual partial void CreatePlayerWindow(int ParentWindow) => throw Unused();
		public virtual partial bool CopyCurrentFrameBitmap(int hDC) => throw Unused();
		public virtual partial bool GotoMarkerID(int ID) => throw Unused();
		public virtual partial int GetMarkerID(int index) => throw Unused();
		public virtual partial void UpdateSize() => throw Unused();
		public virtual partial void CreateMarkersList() => throw Unused();
		public virtual partial void GetMarkerInfoFromList(int index, out int ID, out int frame, out string text, out bool MethodResult) => throw Unused();
		public virtual partial void FreeMarkersList() => throw Unused();
		public virtual partial void GetMarkersCountInList(out int count) => throw Unused();
		public virtual partial void GetMonitorInfoA(int index, out string DeviceName, out int Flags, out int Left, out int Top, out int Right, out int Bottom) => throw Unused();
		public virtual partial void SetFullScreenMonitor(int index) => throw Unused();
		public virtual partial void GetFullScreenMonitor(out int index) => throw Unused();
		public virtual partial int GetMovieLengthFromFile(string Filename) => throw Unused();
		public virtual partial bool GetFrameRealTime(int FrameNum, out long realtime_value, out int realtime_zone) => throw Unused();
		public virtual partial bool GotoFrameRealTime(long realtime_value) => throw Unused();
		public virtual partial bool GetRealTimeZone(out int zone, out int daylight) => throw Unused();
		public virtual partial void SetPlayerWindow(int HWND) => throw Unused();
		public virtual partial string GetSDKVersion() => throw Unused();
		public virtual partial string GetVersion() => throw Unused();
	}
}
