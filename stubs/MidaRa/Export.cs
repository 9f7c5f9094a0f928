// Stand-in for the SDK editor's exports (FBMovie's ExportTo* and the FBExportTo*Params objects),
// used by the editor sample's and TalteBex's export dialogs.
using System;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		public bool UseLibavcodec { get; set; }
	}

	public partial class FBMovieClass
	{
		public void GetDefaultAVIParams(FBExportToAVIParams @params) => throw new NotImplementedException();
		public void GetDefaultWMVParams(FBExportToWMVParams @params) => throw new NotImplementedException();
		public void GetDefaultEXEParams(FBExportToEXEParams @params) => throw new NotImplementedException();
		public void GetDefaultSWFParams(FBExportToSWFParams @params) => throw new NotImplementedException();
		public void GetDefaultFLVParams(FBExportToFLVParams @params) => throw new NotImplementedException();
		public bool ExportToAVI(string filenameParameter, FBExportToAVIParams @params) => throw new NotImplementedException();
		public bool ExportToWMV(string filenameParameter, FBExportToWMVParams @params) => throw new NotImplementedException();
		public bool ExportToEXE(string filenameParameter, FBExportToEXEParams @params) => throw new NotImplementedException();
		public bool ExportToSWF(string filenameParameter, FBExportToSWFParams @params) => throw new NotImplementedException();
		public bool ExportToFLV(string filenameParameter, FBExportToFLVParams @params) => throw new NotImplementedException();
		public bool ExportFramesSequencesToSWF(string filenameParameter, FBExportToSWFParams @params, int[] frames, int count) => throw new NotImplementedException();
	}

	public class FBExportToAVIParamsClass : FBExportToAVIParams
	{
		public bool ShowOptions { get; set; }
		public void GetObjectPointer(ref int ppointer) { ppointer = 0; }
	}

	public class FBExportToWMVParamsClass : FBExportToWMVParams
	{
		public bool ShowOptions { get; set; }
		public void GetObjectPointer(ref int ppointer) { ppointer = 0; }
	}

	public class FBExportToEXEParamsClass : FBExportToEXEParams
	{
		public bool ShowOptions { get; set; }
		public void GetObjectPointer(out int pointer) { pointer = 0; }
	}

	public class FBExportToSWFParamsClass : FBExportToSWFParams
	{
		public bool ShowOptions { get; set; }
		public int OutputSizeX { get; set; }
		public int OutputSizeY { get; set; }
		public float OutputSizePercentXFloat { get; set; }
		public float OutputSizePercentYFloat { get; set; }
		public bool OutputSizeKeepAspectRatio { get; set; }
		public bool ScaleToPercents { get; set; }
		public FBScreenScaleMode ScaleMode { get; set; }
		public FBControlBarPosMode ControlBarPosMode { get; set; }
		public int BitsCount { get; set; }
		public int ColorFormat { get; set; }
		public int JPEGQuality { get; set; }
		public int CompressLevel { get; set; }
		public bool SingleSwf { get; set; }
		public bool ShowMousePointer { get; set; }
		public bool ShowFBLogo { get; set; }
		public void GetObjectPointer(ref int ppointer) { ppointer = 0; }
	}

	public class FBExportToFLVParamsClass : FBExportToFLVParams
	{
		public bool ShowOptions { get; set; }
		public int OutputSizeX { get; set; }
		public int OutputSizeY { get; set; }
		public float OutputSizePercentXFloat { get; set; }
		public float OutputSizePercentYFloat { get; set; }
		public bool OutputSizeKeepAspectRatio { get; set; }
		public int Quality { get; set; }
		public int KeyFrameRate { get; set; }
		public int FrameRateCustom { get; set; }
		public bool UseBestFormat { get; set; }
		public int FLVBitrate { get; set; }
		public bool UseQMinQMax { get; set; }
		public int QMin { get; set; }
		public int QMax { get; set; }
		public void GetObjectPointer(out int pointer) { pointer = 0; }
	}
}
