// Stand-in for the recorder's type-library interop (namespace BBFlashBackRecorder): its interface,
// and its event interface, as the Ax wrapper and the samples call them.
using System.Runtime.InteropServices;

namespace BBFlashBackRecorder
{
	/// <summary>The recorder's outgoing events, matched by DispId.</summary>
	[Guid("89FAD411-A3DB-49F0-AEA1-3CAFD4789818"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface _IFBRecorderEvents
	{
		[DispId(1)] void OnCloseOutputFile();
		[DispId(2)] void CloseFilesProgress(int current, int overall);
		[DispId(3)] void OnError(int errorCode);
	}

	[Guid("5714F938-94A1-4A73-88A1-2ABDD41E95D9"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IFBRecorder
	{
		string RuntimeLicence { get; set; }
		string Filename { get; set; }
		bool EnableLogging { get; set; }
		int RecordMode { get; set; }
		int CompatibilityMode { get; set; }
		int FramesPerSec { get; set; }
		bool RecordMouseCursor { get; set; }
		bool DisableHardwareAcceleration { get; set; }
		bool IsRecording { get; }
		bool Pause { get; set; }
		int ActualStartOffset { get; }
		int MonitorsCount { get; }
		bool RecordSound { get; set; }
		int SoundDevice { get; set; }
		int SoundSource { get; set; }
		int SoundDevicesCount { get; }
		int SoundSourcesCount { get; }
		int VistaSoundSourcesCount { get; }
		int VistaSoundSource { get; set; }
		string VistaSoundSourceName { get; set; }
		bool VistaRecordDualSources { get; set; }
		bool VistaRecordMicrophone { get; set; }
		int VistaMicrophoneID { get; set; }
		bool EnableSoundInputQuery { get; set; }
		int SoundInputMaximum { get; }
		int SoundInputValue { get; }
		bool Start();
		bool Stop();
		bool AddWndToList(int hwnd);
		int GetCurrentMonitor();
		void SelectMonitor(int index);
		string GetErrorText(int errorCode);
		bool IsDriverVersionOK();
		int InstallDriver();
		int UninstallDriver();
		void GetSoundDevice(int index, out string name, out int id);
		void GetSoundSources(int deviceId);
		void GetSoundSource(int index, out int lineID, out int mUXControlID, out int muteControlID, out int volControlID, out int componentType);
		void GetVistaSoundSource(int index, out string deviceName, out string sourceName, out string sourceFullName, out int waveID, out int componentType);
		void SetSoundLineVolume(int deviceId, int lineID, int value);
		void SetVistaSoundVolumeValue(int waveID, int value);
	}
}
