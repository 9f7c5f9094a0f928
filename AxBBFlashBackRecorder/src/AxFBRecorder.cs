// The recorder's ActiveX wrapper, on the AxHost stand-in: every member forwards to the recorder object.
using System;
using System.ComponentModel;

namespace AxBBFlashBackRecorder
{
	/// <summary>
	/// Hosts the recorder as a Windows Forms control. Each property and method fetches the typed
	/// recorder through Ocx and forwards one call, and the three events are fed from a connection
	/// point set up in CreateSink. DefaultEvent makes OnError the handler a designer creates on
	/// double-click.
	/// </summary>
	[DefaultEvent("OnError")]
	[AxHost.ClsidAttribute("{82827280-3592-4798-8ed8-7cb9370168c9}")]
	[DesignTimeVisible(true)]
	public class AxFBRecorder : AxHost
	{
		/// <summary>
		/// Typed recorder interface. It stays null until AttachInterfaces casts the hosted object,
		/// and it is left null if that cast throws. Members read it only through Ocx, so a null
		/// here makes each call throw InvalidActiveXStateException rather than
		/// NullReferenceException.
		/// </summary>
		private BBFlashBackRecorder.IFBRecorder ocx;
		/// <summary>
		/// Sink object handed to the connection point; each CreateSink call builds a fresh one and
		/// replaces any earlier reference.
		/// </summary>
		private AxFBRecorderEventMulticaster eventMulticaster;
		/// <summary>
		/// Connection returned by ConnectionPointCookie. It stays null when CreateSink fails, in
		/// which case the Disconnect call in DetachSink throws and its catch absorbs that.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// AxHost parses this string as the class id of the control to create. It carries the same
		/// GUID as the ClsidAttribute above, written without braces, so the two must be changed
		/// together.
		/// </summary>
		public AxFBRecorder() : base("82827280-3592-4798-8ed8-7cb9370168c9")
		{
		}

		/// <summary>The recorder, or InvalidActiveXStateException when none is attached.</summary>
		private BBFlashBackRecorder.IFBRecorder Ocx(string name, AxHost.ActiveXInvokeKind kind)
		{
			// The member name and invoke kind go into the exception, so a failed call reports
			// which member was used and whether it was a get, a set or a method call.
			if (this.ocx == null)
			{
				throw new AxHost.InvalidActiveXStateException(name, kind);
			}
			return this.ocx;
		}
		/// <summary>
		/// Browsable(false) keeps this off the property grid, and Hidden stops the designer from
		/// writing it into generated code. It can therefore only be assigned from code once the
		/// recorder has attached; before that, both accessors throw.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual string RuntimeLicence
		{
			get { return Ocx("RuntimeLicence", AxHost.ActiveXInvokeKind.PropertyGet).RuntimeLicence; }
			set { Ocx("RuntimeLicence", AxHost.ActiveXInvokeKind.PropertySet).RuntimeLicence = value; }
		}
		/// <summary>
		/// Hidden without Browsable(false): the grid lists the property but the designer saves no
		/// value for it. Values pass through unchanged, so a null or empty name reaches the
		/// recorder as is.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string Filename
		{
			get { return Ocx("Filename", AxHost.ActiveXInvokeKind.PropertyGet).Filename; }
			set { Ocx("Filename", AxHost.ActiveXInvokeKind.PropertySet).Filename = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableLogging
		{
			get { return Ocx("EnableLogging", AxHost.ActiveXInvokeKind.PropertyGet).EnableLogging; }
			set { Ocx("EnableLogging", AxHost.ActiveXInvokeKind.PropertySet).EnableLogging = value; }
		}
		/// <summary>
		/// RecordMode and CompatibilityMode are plain ints forwarded without range checks; the
		/// recorder decides which numbers it accepts.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int RecordMode
		{
			get { return Ocx("RecordMode", AxHost.ActiveXInvokeKind.PropertyGet).RecordMode; }
			set { Ocx("RecordMode", AxHost.ActiveXInvokeKind.PropertySet).RecordMode = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CompatibilityMode
		{
			get { return Ocx("CompatibilityMode", AxHost.ActiveXInvokeKind.PropertyGet).CompatibilityMode; }
			set { Ocx("CompatibilityMode", AxHost.ActiveXInvokeKind.PropertySet).CompatibilityMode = value; }
		}
		/// <summary>
		/// Forwarded as given; the wrapper does not reject zero or negative frame rates.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int FramesPerSec
		{
			get { return Ocx("FramesPerSec", AxHost.ActiveXInvokeKind.PropertyGet).FramesPerSec; }
			set { Ocx("FramesPerSec", AxHost.ActiveXInvokeKind.PropertySet).FramesPerSec = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool RecordMouseCursor
		{
			get { return Ocx("RecordMouseCursor", AxHost.ActiveXInvokeKind.PropertyGet).RecordMouseCursor; }
			set { Ocx("RecordMouseCursor", AxHost.ActiveXInvokeKind.PropertySet).RecordMouseCursor = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool DisableHardwareAcceleration
		{
			get { return Ocx("DisableHardwareAcceleration", AxHost.ActiveXInvokeKind.PropertyGet).DisableHardwareAcceleration; }
			set { Ocx("DisableHardwareAcceleration", AxHost.ActiveXInvokeKind.PropertySet).DisableHardwareAcceleration = value; }
		}
		/// <summary>
		/// Read-only: no setter is declared, so recording state can only be observed here, while it
		/// is changed through Start and Stop.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual bool IsRecording
		{
			get { return Ocx("IsRecording", AxHost.ActiveXInvokeKind.PropertyGet).IsRecording; }
		}
		/// <summary>
		/// The wrapper keeps no copy of the pause state, so each get makes a fresh call to the
		/// recorder.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual bool Pause
		{
			get { return Ocx("Pause", AxHost.ActiveXInvokeKind.PropertyGet).Pause; }
			set { Ocx("Pause", AxHost.ActiveXInvokeKind.PropertySet).Pause = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int ActualStartOffset
		{
			get { return Ocx("ActualStartOffset", AxHost.ActiveXInvokeKind.PropertyGet).ActualStartOffset; }
		}
		/// <summary>
		/// Read on each access. SelectMonitor takes a monitor index, and nothing in this wrapper
		/// checks an index against this count.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int MonitorsCount
		{
			get { return Ocx("MonitorsCount", AxHost.ActiveXInvokeKind.PropertyGet).MonitorsCount; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool RecordSound
		{
			get { return Ocx("RecordSound", AxHost.ActiveXInvokeKind.PropertyGet).RecordSound; }
			set { Ocx("RecordSound", AxHost.ActiveXInvokeKind.PropertySet).RecordSound = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int SoundDevice
		{
			get { return Ocx("SoundDevice", AxHost.ActiveXInvokeKind.PropertyGet).SoundDevice; }
			set { Ocx("SoundDevice", AxHost.ActiveXInvokeKind.PropertySet).SoundDevice = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int SoundSource
		{
			get { return Ocx("SoundSource", AxHost.ActiveXInvokeKind.PropertyGet).SoundSource; }
			set { Ocx("SoundSource", AxHost.ActiveXInvokeKind.PropertySet).SoundSource = value; }
		}
		/// <summary>
		/// The three sound counts are read on each access and not cached. Indexes given to
		/// GetSoundDevice, GetSoundSource and GetVistaSoundSource are passed on without checking
		/// against them.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int SoundDevicesCount
		{
			get { return Ocx("SoundDevicesCount", AxHost.ActiveXInvokeKind.PropertyGet).SoundDevicesCount; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int SoundSourcesCount
		{
			get { return Ocx("SoundSourcesCount", AxHost.ActiveXInvokeKind.PropertyGet).SoundSourcesCount; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int VistaSoundSourcesCount
		{
			get { return Ocx("VistaSoundSourcesCount", AxHost.ActiveXInvokeKind.PropertyGet).VistaSoundSourcesCount; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int VistaSoundSource
		{
			get { return Ocx("VistaSoundSource", AxHost.ActiveXInvokeKind.PropertyGet).VistaSoundSource; }
			set { Ocx("VistaSoundSource", AxHost.ActiveXInvokeKind.PropertySet).VistaSoundSource = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string VistaSoundSourceName
		{
			get { return Ocx("VistaSoundSourceName", AxHost.ActiveXInvokeKind.PropertyGet).VistaSoundSourceName; }
			set { Ocx("VistaSoundSourceName", AxHost.ActiveXInvokeKind.PropertySet).VistaSoundSourceName = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool VistaRecordDualSources
		{
			get { return Ocx("VistaRecordDualSources", AxHost.ActiveXInvokeKind.PropertyGet).VistaRecordDualSources; }
			set { Ocx("VistaRecordDualSources", AxHost.ActiveXInvokeKind.PropertySet).VistaRecordDualSources = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool VistaRecordMicrophone
		{
			get { return Ocx("VistaRecordMicrophone", AxHost.ActiveXInvokeKind.PropertyGet).VistaRecordMicrophone; }
			set { Ocx("VistaRecordMicrophone", AxHost.ActiveXInvokeKind.PropertySet).VistaRecordMicrophone = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int VistaMicrophoneID
		{
			get { return Ocx("VistaMicrophoneID", AxHost.ActiveXInvokeKind.PropertyGet).VistaMicrophoneID; }
			set { Ocx("VistaMicrophoneID", AxHost.ActiveXInvokeKind.PropertySet).VistaMicrophoneID = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool EnableSoundInputQuery
		{
			get { return Ocx("EnableSoundInputQuery", AxHost.ActiveXInvokeKind.PropertyGet).EnableSoundInputQuery; }
			set { Ocx("EnableSoundInputQuery", AxHost.ActiveXInvokeKind.PropertySet).EnableSoundInputQuery = value; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int SoundInputMaximum
		{
			get { return Ocx("SoundInputMaximum", AxHost.ActiveXInvokeKind.PropertyGet).SoundInputMaximum; }
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(false)]
		public virtual int SoundInputValue
		{
			get { return Ocx("SoundInputValue", AxHost.ActiveXInvokeKind.PropertyGet).SoundInputValue; }
		}
		public virtual bool Start()
		{
			// The bool comes straight from the recorder; the wrapper adds no check of IsRecording
			// before or after the call.
			return Ocx("Start", AxHost.ActiveXInvokeKind.MethodInvoke).Start();
		}
		public virtual bool Stop()
		{
			return Ocx("Stop", AxHost.ActiveXInvokeKind.MethodInvoke).Stop();
		}
		public virtual bool AddWndToList(int hwnd)
		{
			// Window handles cross as 32-bit ints. Converting a handle with IntPtr.ToInt32 throws
			// OverflowException in a 64-bit process when the value does not fit.
			return Ocx("AddWndToList", AxHost.ActiveXInvokeKind.MethodInvoke).AddWndToList(hwnd);
		}
		public virtual int GetCurrentMonitor()
		{
			return Ocx("GetCurrentMonitor", AxHost.ActiveXInvokeKind.MethodInvoke).GetCurrentMonitor();
		}
		public virtual void SelectMonitor(int index)
		{
			Ocx("SelectMonitor", AxHost.ActiveXInvokeKind.MethodInvoke).SelectMonitor(index);
		}
		public virtual string GetErrorText(int errorCode)
		{
			return Ocx("GetErrorText", AxHost.ActiveXInvokeKind.MethodInvoke).GetErrorText(errorCode);
		}
		public virtual bool IsDriverVersionOK()
		{
			return Ocx("IsDriverVersionOK", AxHost.ActiveXInvokeKind.MethodInvoke).IsDriverVersionOK();
		}
		public virtual int InstallDriver()
		{
			return Ocx("InstallDriver", AxHost.ActiveXInvokeKind.MethodInvoke).InstallDriver();
		}
		public virtual int UninstallDriver()
		{
			return Ocx("UninstallDriver", AxHost.ActiveXInvokeKind.MethodInvoke).UninstallDriver();
		}
		public virtual void GetSoundDevice(int index, out string name, out int id)
		{
			// The out arguments go straight to the recorder's method, which assigns them. If Ocx
			// throws first, the call never reaches the recorder and the exception propagates.
			Ocx("GetSoundDevice", AxHost.ActiveXInvokeKind.MethodInvoke).GetSoundDevice(index, out name, out id);
		}
		public virtual void GetSoundSources(int deviceId)
		{
			Ocx("GetSoundSources", AxHost.ActiveXInvokeKind.MethodInvoke).GetSoundSources(deviceId);
		}
		public virtual void GetSoundSource(int index, out int lineID, out int mUXControlID, out int muteControlID, out int volControlID, out int componentType)
		{
			Ocx("GetSoundSource", AxHost.ActiveXInvokeKind.MethodInvoke).GetSoundSource(index, out lineID, out mUXControlID, out muteControlID, out volControlID, out componentType);
		}
		public virtual void GetVistaSoundSource(int index, out string deviceName, out string sourceName, out string sourceFullName, out int waveID, out int componentType)
		{
			Ocx("GetVistaSoundSource", AxHost.ActiveXInvokeKind.MethodInvoke).GetVistaSoundSource(index, out deviceName, out sourceName, out sourceFullName, out waveID, out componentType);
		}
		public virtual void SetSoundLineVolume(int deviceId, int lineID, int value)
		{
			Ocx("SetSoundLineVolume", AxHost.ActiveXInvokeKind.MethodInvoke).SetSoundLineVolume(deviceId, lineID, value);
		}
		public virtual void SetVistaSoundVolumeValue(int waveID, int value)
		{
			Ocx("SetVistaSoundVolumeValue", AxHost.ActiveXInvokeKind.MethodInvoke).SetVistaSoundVolumeValue(waveID, value);
		}
		/// <summary>
		/// Field-like events, so the compiler generates add and remove accessors that update each
		/// handler list atomically without taking a lock on the instance.
		/// </summary>
		public event _IFBRecorderEvents_OnErrorEventHandler OnError;
		public event _IFBRecorderEvents_CloseFilesProgressEventHandler CloseFilesProgress;
		public event EventHandler OnCloseOutputFile;
		internal void RaiseOnOnError(object sender, _IFBRecorderEvents_OnErrorEvent e)
		{
			// The ?. operator reads the delegate once, so a handler removed on another thread
			// cannot make the call hit null. With no subscribers, the event is dropped.
			OnError?.Invoke(sender, e);
		}
		internal void RaiseOnCloseFilesProgress(object sender, _IFBRecorderEvents_CloseFilesProgressEvent e)
		{
			CloseFilesProgress?.Invoke(sender, e);
		}
		internal void RaiseOnOnCloseOutputFile(object sender, EventArgs e)
		{
			OnCloseOutputFile?.Invoke(sender, e);
		}

		/// <summary>
		/// Any exception here is swallowed, so a failed connection leaves the control usable but
		/// with none of the three events raised.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				this.eventMulticaster = new AxFBRecorderEventMulticaster(this);
				// Connects the sink to the recorder's _IFBRecorderEvents connection point. If ocx
				// is still null because attaching failed, this constructor throws and the catch
				// below absorbs it.
				this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(BBFlashBackRecorder._IFBRecorderEvents));
			}
			catch (Exception)
			{
			}
		}

		protected override void DetachSink()
		{
			try
			{
				// cookie is null when CreateSink failed; the resulting exception is absorbed, so
				// detaching does not throw.
				this.cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}

		protected override void AttachInterfaces()
		{
			try
			{
				// A failed cast is absorbed and leaves ocx null, which makes every forwarded
				// member throw InvalidActiveXStateException through Ocx.
				this.ocx = (BBFlashBackRecorder.IFBRecorder)base.GetOcx();
			}
			catch (Exception)
			{
			}
		}
	}
}
