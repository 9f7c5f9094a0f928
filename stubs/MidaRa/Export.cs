// Stand-in for the SDK editor's exports (FBMovie's ExportTo* and the FBExportTo*Params objects),
// used by the editor sample's and TalteBex's export dialogs. It encodes nothing:
// an export writes the chosen frames and the export parameters as a movie file (stubs/Shared/
// MovieFile.cs) whose entry export.txt holds the parameters (format=AVI|WMV|EXE|SWF|FLV and each
// property of the params object), raising ProgressorEvent once a frame; a handler's cancel stops
// it and the export fails (no file); a file that can't be written throws. ShowOptions asks for
// the SDK's options page: there is none.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Stubs;

namespace MidaRa
{
	public partial class FBEditorClass
	{
		public bool UseLibavcodec { get; set; }
	}

	public partial class FBMovieClass
	{
		/// <summary>
		/// These three set only ShowOptions in this stub and leave every other setting of the
		/// params object as it was, whereas the real editor fills in its default export settings.
		/// </summary>
		public void GetDefaultAVIParams(FBExportToAVIParams @params) { @params.ShowOptions = false; }
		public void GetDefaultWMVParams(FBExportToWMVParams @params) { @params.ShowOptions = false; }
		public void GetDefaultEXEParams(FBExportToEXEParams @params) { @params.ShowOptions = false; }

		public void GetDefaultSWFParams(FBExportToSWFParams @params)
		{
			@params.ShowOptions = false;
			@params.OutputSizeX = Width;
			@params.OutputSizeY = Height;
			@params.OutputSizePercentXFloat = @params.OutputSizePercentYFloat = 100;
			@params.OutputSizeKeepAspectRatio = true;
			@params.ScaleToPercents = false;
			@params.ScaleMode = FBScreenScaleMode.FBScreenScaleMode_ShowAll;
			@params.ControlBarPosMode = FBControlBarPosMode.FBControlBarPosMode_Bottom;
			@params.BitsCount = 32;
			@params.ColorFormat = 0;
			@params.JPEGQuality = 75;
			@params.CompressLevel = 9;
			@params.SingleSwf = true;
			@params.ShowMousePointer = true;
			@params.ShowFBLogo = false;
		}

		public void GetDefaultFLVParams(FBExportToFLVParams @params)
		{
			@params.ShowOptions = false;
			@params.OutputSizeX = Width;
			@params.OutputSizeY = Height;
			@params.OutputSizePercentXFloat = @params.OutputSizePercentYFloat = 100;
			@params.OutputSizeKeepAspectRatio = true;
			@params.Quality = 80;
			@params.KeyFrameRate = FramesPerSec;
			@params.FrameRateCustom = FramesPerSec;
			@params.UseBestFormat = true;
			@params.FLVBitrate = 500000;
			@params.UseQMinQMax = false;
			@params.QMin = 2;
			@params.QMax = 31;
		}

		public bool ExportToAVI(string filenameParameter, FBExportToAVIParams @params) => Export("AVI", filenameParameter, @params, AllFrames());
		public bool ExportToWMV(string filenameParameter, FBExportToWMVParams @params) => Export("WMV", filenameParameter, @params, AllFrames());
		public bool ExportToEXE(string filenameParameter, FBExportToEXEParams @params) => Export("EXE", filenameParameter, @params, AllFrames());
		public bool ExportToSWF(string filenameParameter, FBExportToSWFParams @params) => Export("SWF", filenameParameter, @params, AllFrames());
		public bool ExportToFLV(string filenameParameter, FBExportToFLVParams @params) => Export("FLV", filenameParameter, @params, AllFrames(), "UseLibavcodec=" + Editor.UseLibavcodec);

		/// <summary>frames holds count pairs (first frame, number of frames); a range outside the movie fails.</summary>
		public bool ExportFramesSequencesToSWF(string filenameParameter, FBExportToSWFParams @params, int[] frames, int count)
		{
			if (count < 0 || count * 2 > frames.Length || Enumerable.Range(0, count).Any(k => frames[2 * k] < 0 || frames[2 * k + 1] < 0 || frames[2 * k] + frames[2 * k + 1] > Frames))
				return false;
			return Export("SWF", filenameParameter, @params, Enumerable.Range(0, count).SelectMany(k => Enumerable.Range(frames[2 * k], frames[2 * k + 1])).ToList(),
				"ranges=" + string.Join(",", frames.Take(count * 2)));
		}

		private List<int> AllFrames() => Enumerable.Range(0, Frames).ToList();

		/// <summary>Writes the frames (by index) with the parameters; ProgressorEvent(count, done) after each frame.</summary>
		private bool Export(string format, string fileName, object @params, List<int> frames, params string[] extra)
		{
			var settings = @params.GetType().GetProperties().ToDictionary(p => p.Name, p => Convert.ToString(p.GetValue(@params, null), CultureInfo.InvariantCulture));
			settings["format"] = format;
			foreach (string field in extra)
				settings[field.Split('=')[0]] = field.Substring(field.IndexOf('=') + 1);
			var movie = new MovieFile { Width = File.Width, Height = File.Height, FramesPerSec = File.FramesPerSec };
			movie.Objects["export"] = new List<Dictionary<string, string>> { settings };
			for (int i = 0; i < frames.Count; i++)
			{
				movie.Frames.Add(File.Frames[frames[i]]);
				bool cancel = false;
				Editor.Raise(s => s.ProgressorEvent(frames.Count, i + 1, ref cancel));
				if (cancel)
					return false;
			}
			movie.Save(fileName);
			return true;
		}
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
