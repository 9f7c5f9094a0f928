/*
 * Wraps the player ActiveX control for Windows Forms. AxHost creates the control from the class
 * id, AttachInterfaces casts it into ocx, and CreateSink connects an AxFBPlayerEventMulticaster
 * whose handlers call the RaiseOn methods, which invoke the four public events. Most properties
 * and methods throw InvalidActiveXStateException while ocx is null and otherwise forward a single
 * call. BackColor and Enabled fall back to the base control instead. Out parameters are preset
 * before forwarding, and handler lists live in private delegate fields that change only under the
 * instance lock.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
namespace AxRendaTra
{
	/// <summary>
	/// DefaultEvent makes OnLoading the event a designer wires on double-click, and
	/// DesignTimeVisible lets visual designers show the control.
	/// </summary>
	[DefaultEvent("OnLoading")]
	[AxHost.ClsidAttribute("{4ba9089c-ddfc-4206-b937-74484b06d305}")]
	[DesignTimeVisible(true)]
	public class AxFBPlayer : AxHost
	{
		/// <summary>
		/// Typed player interface; stays null until AttachInterfaces succeeds, and every member
		/// checks it before use.
		/// </summary>
		private RendaTra.IFBPlayer ocx;

		/// <summary>
		/// Receives the player's COM events and forwards them to the RaiseOn methods; it is created
		/// in CreateSink.
		/// </summary>
		private AxFBPlayerEventMulticaster eventMulticaster;

		/// <summary>
		/// Handle for the event connection; DetachSink disconnects through it.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;
		/// <summary>
		/// The string must match the ClsidAttribute GUID, because AxHost creates the ActiveX
		/// control from it.
		/// </summary>
		public AxFBPlayer() : base("4ba9089c-ddfc-4206-b937-74484b06d305")
		{
		}
		/// <summary>
		/// Ambient property with a standard dispatch id. Unlike the player-specific properties, it
		/// falls back to the base control instead of throwing when the player is absent.
		/// </summary>
		[DispId(-501)]
		[Bindable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[ComAliasName("System.UInt32")]
		[Browsable(true)]
		public override System.Drawing.Color BackColor
		{
			get
			{
				// PropsValid guards against reading from the player before AxHost has finished
				// initialising it.
				if ((this.ocx != null) && base.PropsValid())
				{
					// The player stores an OLE color as a UInt32, per ComAliasName; it is
					// converted to a System.Drawing.Color here.
					return AxHost.GetColorFromOleColor(this.ocx.BackColor);
				}
				// Reached while no player is attached or its properties are not yet valid, so the
				// colour then comes from the Windows Forms side alone.
				return base.BackColor;
			}
			set
			{
				// The base value is set first, so the Windows Forms side keeps the color even when
				// no player is attached yet.
				base.BackColor = value;
				if (this.ocx != null)
				{
					// This converts in the opposite direction to the getter. An OLE color is laid
					// out as 0x00BBGGRR, so pure red (255, 0, 0) is sent as 0x000000FF, which is
					// 255.
					this.ocx.BackColor = AxHost.GetOleColorFromColor(value);
				}
			}
		}
		/// <summary>
		/// Same fallback pattern as BackColor: the player's value when it is attached and valid,
		/// otherwise the base control's.
		/// </summary>
		[DispId(-514)]
		[Bindable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(true)]
		public override bool Enabled
		{
			get
			{
				if ((this.ocx != null) && base.PropsValid())
				{
					return this.ocx.Enabled;
				}
				return base.Enabled;
			}
			set
			{
				// Kept in the base control as well, so the value survives until the player is
				// attached.
				base.Enabled = value;
				// Skipped when no player is attached; by then the base assignment above has
				// already taken effect.
				if (this.ocx != null)
				{
					this.ocx.Enabled = value;
				}
			}
		}
		/// <summary>
		/// Standard dispatch id for a window handle. Unlike BackColor and Enabled there is no base
		/// fallback, so reading it before the player attaches throws. The handle arrives as a
		/// 32-bit int, so code that needs an IntPtr must widen it, for example with new
		/// IntPtr(HWND).
		/// </summary>
		[DispId(-515)]
		[Bindable(true)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		[ComAliasName("System.Int32")]
		public virtual int HWND
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HWND", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.HWND;
			}
		}
		/// <summary>
		/// Player-specific members from here on throw InvalidActiveXStateException when the player
		/// is not attached, instead of returning defaults.
		/// </summary>
		[DispId(1)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string Filename
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Filename", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Filename;
			}
			// The value goes to the player unchanged; nothing here rejects null, an empty string
			// or a name that does not exist.
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Filename", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Filename = value;
			}
		}
		[DispId(4)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool IsToolbarVisible
		{
			// IsToolbarVisible and IsToolbarDocked are separate pass-throughs; setting one does
			// not touch the other in this wrapper.
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsToolbarVisible", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.IsToolbarVisible;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsToolbarVisible", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.IsToolbarVisible = value;
			}
		}
		[DispId(5)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool IsToolbarDocked
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsToolbarDocked", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.IsToolbarDocked;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsToolbarDocked", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.IsToolbarDocked = value;
			}
		}
		/// <summary>
		/// Browsable(false) keeps read-only playback values like this one off the property grid,
		/// and with no setter they can only be read from code.
		/// </summary>
		[DispId(6)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int Length
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Length", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Length;
			}
		}
		[DispId(7)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int Frames
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Frames", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Frames;
			}
		}
		/// <summary>
		/// MovieWidth and MovieHeight are fetched from the player on each access and never cached
		/// in this class.
		/// </summary>
		[DispId(8)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int MovieWidth
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MovieWidth", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MovieWidth;
			}
		}
		[DispId(9)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int MovieHeight
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MovieHeight", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MovieHeight;
			}
		}
		/// <summary>
		/// Zoom is forwarded as a plain int with no range check, so how a value is interpreted is
		/// left to the player.
		/// </summary>
		[DispId(10)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int Zoom
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Zoom;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Zoom", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Zoom = value;
			}
		}
		[DispId(11)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int FramesPerSec
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FramesPerSec", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FramesPerSec;
			}
		}
		[DispId(12)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool IsMovieLoaded
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("IsMovieLoaded", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.IsMovieLoaded;
			}
		}
		/// <summary>
		/// A settable pass-through; nothing in this class raises OnPause when it is assigned.
		/// </summary>
		[DispId(13)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool Pause
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Pause", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Pause;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Pause", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Pause = value;
			}
		}
		/// <summary>
		/// CurrentFrame has no setter, so the position is moved through GotoFrame, FirstFrame,
		/// LastFrame or the marker methods.
		/// </summary>
		[DispId(14)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int CurrentFrame
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CurrentFrame", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CurrentFrame;
			}
		}
		[DispId(15)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int CurrentTime
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CurrentTime", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CurrentTime;
			}
		}
		[DispId(21)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Smoothing
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Smoothing", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Smoothing;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Smoothing", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Smoothing = value;
			}
		}
		[DispId(22)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual string HTTPFilename
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HTTPFilename", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.HTTPFilename;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HTTPFilename", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.HTTPFilename = value;
			}
		}
		[DispId(23)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Autoscroll
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Autoscroll", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Autoscroll;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Autoscroll", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Autoscroll = value;
			}
		}
		/// <summary>
		/// A read-only string returned by the player; nothing in this class ties it to the class id
		/// string passed to the base constructor.
		/// </summary>
		[DispId(24)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string CLSID
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CLSID", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CLSID;
			}
		}
		[DispId(25)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool Looped
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Looped", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Looped;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("Looped", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Looped = value;
			}
		}
		[DispId(26)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool UnpauseByClick
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UnpauseByClick", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.UnpauseByClick;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UnpauseByClick", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.UnpauseByClick = value;
			}
		}
		[DispId(27)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int PopupMenuItems
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PopupMenuItems", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.PopupMenuItems;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("PopupMenuItems", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.PopupMenuItems = value;
			}
		}
		[DispId(28)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual int MarkersCount
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MarkersCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MarkersCount;
			}
		}
		/// <summary>
		/// BackgroundText and BackgroundTextColor are forwarded separately, so setting one leaves
		/// the other as it was.
		/// </summary>
		[DispId(32)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string BackgroundText
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundText", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.BackgroundText;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundText", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.BackgroundText = value;
			}
		}
		/// <summary>
		/// The cache settings at ids 42 to 47 are independent pass-throughs. The wrapper validates
		/// none of the limits and does not check CacheEnabled before forwarding the others.
		/// </summary>
		[DispId(42)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CacheType
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheType", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheType;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheType", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheType = value;
			}
		}
		[DispId(43)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CacheEnabled
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheEnabled;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheEnabled = value;
			}
		}
		[DispId(44)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CacheMemoryLimit
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheMemoryLimit", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheMemoryLimit;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheMemoryLimit", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheMemoryLimit = value;
			}
		}
		[DispId(45)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CacheDiskLimit
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheDiskLimit", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheDiskLimit;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheDiskLimit", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheDiskLimit = value;
			}
		}
		[DispId(46)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CacheFramesFrequency
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheFramesFrequency", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheFramesFrequency;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheFramesFrequency", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheFramesFrequency = value;
			}
		}
		[DispId(47)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CacheCompressionType
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheCompressionType", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.CacheCompressionType;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("CacheCompressionType", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.CacheCompressionType = value;
			}
		}
		/// <summary>
		/// Raw int color passed straight through to the player with no System.Drawing.Color
		/// conversion, unlike BackColor.
		/// </summary>
		[DispId(49)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int BackgroundColor
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundColor", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.BackgroundColor;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundColor", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.BackgroundColor = value;
			}
		}
		/// <summary>
		/// Like BackgroundColor, the int is stored as given with no System.Drawing.Color
		/// conversion, and the same holds for ToolbarColor below.
		/// </summary>
		[DispId(50)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int BackgroundTextColor
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundTextColor", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.BackgroundTextColor;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("BackgroundTextColor", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.BackgroundTextColor = value;
			}
		}
		[DispId(51)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int ToolbarColor
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ToolbarColor", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ToolbarColor;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ToolbarColor", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ToolbarColor = value;
			}
		}
		[DispId(55)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool FullScreen
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FullScreen", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.FullScreen;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("FullScreen", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.FullScreen = value;
			}
		}
		[DispId(56)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableLogging
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableLogging", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EnableLogging;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EnableLogging", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EnableLogging = value;
			}
		}
		/// <summary>
		/// Read-only, unlike the WebCamVideoPosition pair that follows; those coordinates are
		/// forwarded whether or not this reports true.
		/// </summary>
		[DispId(57)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool HasWebCamVideo
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HasWebCamVideo", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.HasWebCamVideo;
			}
		}
		[DispId(58)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int WebCamVideoPositionX
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WebCamVideoPositionX", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.WebCamVideoPositionX;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WebCamVideoPositionX", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.WebCamVideoPositionX = value;
			}
		}
		[DispId(59)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int WebCamVideoPositionY
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WebCamVideoPositionY", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.WebCamVideoPositionY;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("WebCamVideoPositionY", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.WebCamVideoPositionY = value;
			}
		}
		/// <summary>
		/// A separate flag from IsToolbarVisible and IsToolbarDocked; the wrapper does not
		/// coordinate the three.
		/// </summary>
		[DispId(65)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool ToolbarDisabled
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ToolbarDisabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.ToolbarDisabled;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("ToolbarDisabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.ToolbarDisabled = value;
			}
		}
		[DispId(66)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisableFullScreenDblClick
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisableFullScreenDblClick", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.DisableFullScreenDblClick;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisableFullScreenDblClick", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.DisableFullScreenDblClick = value;
			}
		}
		/// <summary>
		/// Read on each access. GetMonitorInfoA, SetFullScreenMonitor and GetFullScreenMonitor work
		/// with monitor indexes, and none of them is checked against this count here.
		/// </summary>
		[DispId(67)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int MonitorsCount
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MonitorsCount", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MonitorsCount;
			}
		}
		[DispId(75)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool HighlightMouseClicks
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HighlightMouseClicks", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.HighlightMouseClicks;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("HighlightMouseClicks", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.HighlightMouseClicks = value;
			}
		}
		[DispId(79)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool UseGDIOnly
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UseGDIOnly", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.UseGDIOnly;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("UseGDIOnly", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.UseGDIOnly = value;
			}
		}
		/// <summary>
		/// The only double-valued property; it is forwarded unchanged, so zero, negative or NaN
		/// speeds reach the player as given.
		/// </summary>
		[DispId(80)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual double MovieSpeed
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MovieSpeed", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MovieSpeed;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MovieSpeed", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MovieSpeed = value;
			}
		}
		[DispId(81)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool MuteSound
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MuteSound", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.MuteSound;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("MuteSound", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.MuteSound = value;
			}
		}
		[DispId(82)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Browsable(false)]
		public virtual bool DisablePopupMenu
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisablePopupMenu", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.DisablePopupMenu;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("DisablePopupMenu", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.DisablePopupMenu = value;
			}
		}
		/// <summary>
		/// A forwarded int; no lower or upper bound is enforced here.
		/// </summary>
		[DispId(83)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int EventsDataBufferSize
		{
			get
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EventsDataBufferSize", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.EventsDataBufferSize;
			}
			set
			{
				if (this.ocx == null)
				{
					throw new AxHost.InvalidActiveXStateException("EventsDataBufferSize", AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.EventsDataBufferSize = value;
			}
		}
		/// <summary>
		/// Accessors marked Synchronized lock the instance, so adding and removing handlers from
		/// several threads cannot lose a delegate in Combine or Remove.
		/// </summary>
		public event _IFBPlayerEvents_OnLoadingEventHandler OnLoading
		{
			// Synchronized on an instance method takes a lock on this. Any other code that locks
			// the control instance therefore contends with these add and remove accessors.
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				// Combine with a null field returns value itself, so the first subscription simply
				// stores it. Subscribing the same handler twice puts it in the list twice, and it
				// then runs twice per event.
				this._IFBPlayerEvents_OnLoadingEvent_OnLoading = (_IFBPlayerEvents_OnLoadingEventHandler) System.Delegate.Combine(this._IFBPlayerEvents_OnLoadingEvent_OnLoading, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				// Remove drops only the last matching entry and leaves the list unchanged when the
				// handler is absent. Once the final entry goes it returns null, which is why the
				// raise methods test for null.
				this._IFBPlayerEvents_OnLoadingEvent_OnLoading = (_IFBPlayerEvents_OnLoadingEventHandler) System.Delegate.Remove(this._IFBPlayerEvents_OnLoadingEvent_OnLoading, value);
			}
		}
		/// <summary>
		/// Backing list for OnLoading; it is null while nobody is subscribed.
		/// </summary>
		private _IFBPlayerEvents_OnLoadingEventHandler _IFBPlayerEvents_OnLoadingEvent_OnLoading;
		/// <summary>
		/// OnPause and the two events after it repeat the OnLoading pattern, each with its own
		/// backing field and locked accessors.
		/// </summary>
		public event _IFBPlayerEvents_OnPauseEventHandler OnPause
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				this._IFBPlayerEvents_OnPauseEvent_OnPause = (_IFBPlayerEvents_OnPauseEventHandler) System.Delegate.Combine(this._IFBPlayerEvents_OnPauseEvent_OnPause, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				this._IFBPlayerEvents_OnPauseEvent_OnPause = (_IFBPlayerEvents_OnPauseEventHandler) System.Delegate.Remove(this._IFBPlayerEvents_OnPauseEvent_OnPause, value);
			}
		}
		private _IFBPlayerEvents_OnPauseEventHandler _IFBPlayerEvents_OnPauseEvent_OnPause;
		public event _IFBPlayerEvents_OnFrameWithObjectEventHandler OnFrameWithObject
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject = (_IFBPlayerEvents_OnFrameWithObjectEventHandler) System.Delegate.Combine(this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject = (_IFBPlayerEvents_OnFrameWithObjectEventHandler) System.Delegate.Remove(this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject, value);
			}
		}
		private _IFBPlayerEvents_OnFrameWithObjectEventHandler _IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject;
		public event _IFBPlayerEvents_OnCurrentFrameChangedEventHandler OnCurrentFrameChanged
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add
			{
				this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged = (_IFBPlayerEvents_OnCurrentFrameChangedEventHandler) System.Delegate.Combine(this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged, value);
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove
			{
				this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged = (_IFBPlayerEvents_OnCurrentFrameChangedEventHandler) System.Delegate.Remove(this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged, value);
			}
		}
		private _IFBPlayerEvents_OnCurrentFrameChangedEventHandler _IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged;

		/// <summary>
		/// Out parameters are zeroed or nulled before the call; the player's method then writes them.
		/// </summary>
		public virtual void GetMonitorInfoA(int index, out string deviceName, out int flags, out int left, out int top, out int right, out int bottom)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMonitorInfoA", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			deviceName = null;
			flags = 0;
			left = 0;
			top = 0;
			right = 0;
			bottom = 0;
			// The index is sent unchecked, so whether it lies within MonitorsCount is left to the
			// player.
			this.ocx.GetMonitorInfoA(index, out deviceName, out flags, out left, out top, out right, out bottom);
		}

		public virtual void SetFullScreenMonitor(int index)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetFullScreenMonitor", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Shares its index space with GetFullScreenMonitor below; the index is passed without
			// a range check.
			this.ocx.SetFullScreenMonitor(index);
		}

		public virtual void GetFullScreenMonitor(out int index)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetFullScreenMonitor", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// index stays 0 if the player does not write it.
			index = 0;
			this.ocx.GetFullScreenMonitor(out index);
		}

		public virtual int GetMovieLengthFromFile(string filename)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMovieLengthFromFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The file is named by the argument, independently of the Filename property, which
			// this call neither reads nor sets.
			return this.ocx.GetMovieLengthFromFile(filename);
		}

		/// <summary>
		/// realtime_value is a 64-bit value, and it is the same type GotoFrameRealTime accepts.
		/// </summary>
		public virtual bool GetFrameRealTime(int frameNum, out long realtime_value, out int realtime_zone)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetFrameRealTime", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			realtime_value = 0;
			realtime_zone = 0;
			return this.ocx.GetFrameRealTime(frameNum, out realtime_value, out realtime_zone);
		}

		public virtual bool GotoFrameRealTime(long realtime_value)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GotoFrameRealTime", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GotoFrameRealTime(realtime_value);
		}

		public virtual bool GetRealTimeZone(out int zone, out int daylight)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetRealTimeZone", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			zone = 0;
			daylight = 0;
			// zone and daylight start at 0, so a player that leaves them unset yields 0 for both;
			// the bool result is passed back as received.
			return this.ocx.GetRealTimeZone(out zone, out daylight);
		}

		public virtual void SetPlayerWindow(int hWND)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetPlayerWindow", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Window handles cross as 32-bit ints here and in CreatePlayerWindow. IntPtr.ToInt32
			// throws OverflowException in a 64-bit process when a handle does not fit.
			this.ocx.SetPlayerWindow(hWND);
		}

		public virtual string GetSDKVersion()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetSDKVersion", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Both version getters return the player's string unparsed, so comparing versions is
			// left to the caller.
			return this.ocx.GetSDKVersion();
		}

		public virtual string GetVersion()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetVersion", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GetVersion();
		}

		public virtual void CreatePlayerWindow(int parentWindow)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CreatePlayerWindow", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.CreatePlayerWindow(parentWindow);
		}

		public virtual bool CopyCurrentFrameBitmap(int hDC)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CopyCurrentFrameBitmap", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The hDC is passed as given. This wrapper neither obtains nor releases the device
			// context, so that stays with the caller.
			return this.ocx.CopyCurrentFrameBitmap(hDC);
		}

		public virtual bool GotoMarkerID(int iD)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GotoMarkerID", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Markers are addressed three ways: by ID here, by position through GotoMarkerNum, and
			// by text through GotoMarker. GetMarkerID returns an int ID for a position.
			return this.ocx.GotoMarkerID(iD);
		}

		public virtual int GetMarkerID(int index)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMarkerID", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GetMarkerID(index);
		}

		public virtual void UpdateSize()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UpdateSize", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Takes no arguments and returns nothing, so the caller gets no result back to confirm
			// the update.
			this.ocx.UpdateSize();
		}

		public virtual void CreateMarkersList()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("CreateMarkersList", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The marker-list methods keep no state in this wrapper. Nothing here tracks whether
			// CreateMarkersList has run before GetMarkerInfoFromList or GetMarkersCountInList, or
			// whether FreeMarkersList has run since.
			this.ocx.CreateMarkersList();
		}

		/// <summary>
		/// methodResult reports the player's success through a by-ref flag rather than a return
		/// value; it stays false when the player leaves it unset.
		/// </summary>
		public virtual void GetMarkerInfoFromList(int index, out int iD, out int frame, out string text, out bool methodResult)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMarkerInfoFromList", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			iD = 0;
			frame = 0;
			text = null;
			methodResult = false;
			this.ocx.GetMarkerInfoFromList(index, out iD, out frame, out text, out methodResult);
		}

		public virtual void FreeMarkersList()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("FreeMarkersList", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.FreeMarkersList();
		}

		/// <summary>
		/// count stays 0 if the player does not write it.
		/// </summary>
		public virtual void GetMarkersCountInList(out int count)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMarkersCountInList", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			count = 0;
			this.ocx.GetMarkersCountInList(out count);
		}

		public virtual string GetMarkerText(int index)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMarkerText", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// GetMarkerText works by list index, whereas GetFrameMarkerText works by frame number
			// and GetMarkerFrameNum returns a frame for a marker number.
			return this.ocx.GetMarkerText(index);
		}

		public virtual void GotoMarker(string text)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GotoMarker", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.GotoMarker(text);
		}

		public virtual void GotoMarkerNum(int index)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GotoMarkerNum", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.GotoMarkerNum(index);
		}

		public virtual bool FrameWithMarker(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("FrameWithMarker", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.FrameWithMarker(frameNum);
		}

		public virtual bool FrameWithPause(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("FrameWithPause", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// FrameWithMarker, FrameWithPause and FrameWithUserPause each ask about one frame, and
			// the frame number is not checked against Frames.
			return this.ocx.FrameWithPause(frameNum);
		}

		public virtual string GetFrameMarkerText(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetFrameMarkerText", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GetFrameMarkerText(frameNum);
		}

		public virtual int GetMarkerFrameNum(int markerNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetMarkerFrameNum", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GetMarkerFrameNum(markerNum);
		}

		public virtual void SetUserPause(int frameNum, int pauseID)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("SetUserPause", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Takes a frame number and an ID. FrameWithUserPause, GetFrameUserPauseId and
			// RemoveUserPause address pauses by the same frame number, while RemoveUserPauses
			// takes none.
			this.ocx.SetUserPause(frameNum, pauseID);
		}

		public virtual void RemoveUserPause(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RemoveUserPause", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.RemoveUserPause(frameNum);
		}

		public virtual void RemoveUserPauses()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("RemoveUserPauses", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.RemoveUserPauses();
		}

		public virtual bool FrameWithUserPause(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("FrameWithUserPause", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.FrameWithUserPause(frameNum);
		}

		public virtual int GetFrameUserPauseId(int frameNum)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GetFrameUserPauseId", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return this.ocx.GetFrameUserPauseId(frameNum);
		}

		public virtual bool LoadFile()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("LoadFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// LoadFile takes no argument and returns the player's bool as is; the wrapper does not
			// check IsMovieLoaded afterwards.
			return this.ocx.LoadFile();
		}

		public virtual bool Play()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Play", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// Play reports a bool while Stop below returns nothing, so only starting playback
			// yields a result to test.
			return this.ocx.Play();
		}

		public virtual void FirstFrame()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("FirstFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// FirstFrame and LastFrame move to the ends without taking a frame number, so no index
			// is involved.
			this.ocx.FirstFrame();
		}

		public virtual void LastFrame()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("LastFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.LastFrame();
		}

		public virtual void Stop()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("Stop", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.Stop();
		}

		public virtual void UnloadFile()
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("UnloadFile", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// UnloadFile and Stop return nothing. Reading properties such as IsMovieLoaded
			// afterwards is the only way this class offers to observe their effect.
			this.ocx.UnloadFile();
		}

		public virtual void GotoFrame(int frame)
		{
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException("GotoFrame", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			// The frame number goes to the player unchecked; values below zero or beyond Frames
			// are not rejected here.
			this.ocx.GotoFrame(frame);
		}
		/// <summary>
		/// Connects the multicaster to the player's _IFBPlayerEvents connection point so player
		/// events reach the Raise methods below. Any failure is swallowed, leaving the control
		/// usable but with no events raised and cookie possibly null.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				// A new multicaster is built on every call, replacing the reference kept from any
				// earlier one.
				this.eventMulticaster = new AxFBPlayerEventMulticaster(this);
				// The ocx passed here is whatever AttachInterfaces stored; if that was null, the
				// cookie constructor fails and the catch hides it.
				this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(RendaTra._IFBPlayerEvents));
			}
			catch (Exception)
			{
			}
		}
		/// <summary>
		/// Breaks the event connection made in CreateSink. If CreateSink failed, cookie is null and
		/// the resulting exception is swallowed, so detaching never throws.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				this.cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}
		/// <summary>
		/// Runs before the sink is created; if the cast fails, the exception is swallowed and ocx
		/// stays null, so every wrapper member below throws InvalidActiveXStateException instead of
		/// calling into the player.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				this.ocx = (RendaTra.IFBPlayer)base.GetOcx();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Called from the event multicaster. It does nothing when no handler is subscribed, so
		/// player events with no listeners are dropped.
		/// </summary>
		internal void RaiseOnOnLoading(object sender, _IFBPlayerEvents_OnLoadingEvent e)
		{
			// The field is read twice, once for the null check and once for the call, so a handler
			// removed on another thread between the two reads can make the call see null.
			if (this._IFBPlayerEvents_OnLoadingEvent_OnLoading != null)
			{
				// Subscribers run in subscription order on the calling thread. If one throws, the
				// rest are skipped and the exception goes back to the caller.
				this._IFBPlayerEvents_OnLoadingEvent_OnLoading(sender, e);
			}
		}

		internal void RaiseOnOnPause(object sender, _IFBPlayerEvents_OnPauseEvent e)
		{
			if (this._IFBPlayerEvents_OnPauseEvent_OnPause != null)
			{
				// The same event object is passed to every subscriber, so a field that one handler
				// changes is what the next handler sees.
				this._IFBPlayerEvents_OnPauseEvent_OnPause(sender, e);
			}
		}

		/// <summary>
		/// Forwards the player's frame-with-object event unchanged to subscribers.
		/// </summary>
		internal void RaiseOnOnFrameWithObject(object sender, _IFBPlayerEvents_OnFrameWithObjectEvent e)
		{
			if (this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject != null)
			{
				// The sender is passed along as received; the multicaster supplies this control as
				// the sender.
				this._IFBPlayerEvents_OnFrameWithObjectEvent_OnFrameWithObject(sender, e);
			}
		}

		/// <summary>
		/// Raised for every current-frame change the player reports, so handlers run on the event
		/// path and should stay short.
		/// </summary>
		internal void RaiseOnOnCurrentFrameChanged(object sender, _IFBPlayerEvents_OnCurrentFrameChangedEvent e)
		{
			if (this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged != null)
			{
				// e carries only the new frame number and not the previous one, so a handler that
				// needs the old value must keep its own copy.
				this._IFBPlayerEvents_OnCurrentFrameChangedEvent_OnCurrentFrameChanged(sender, e);
			}
		}
	}
}
