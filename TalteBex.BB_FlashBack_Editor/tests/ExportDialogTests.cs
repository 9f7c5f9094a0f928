using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MidaRa;
using Stubs;
using TalteBex.BB_FlashBack_Editor;
using Xunit;

/// <summary>T1: the C# export dialog as a program uses it, on a hand-made movie of 30 frames
/// (frame i has its cursor at x = i).</summary>
public class ExportDialogTests : IDisposable
{
	/// <summary>
	/// The "N" format gives the Guid as 32 hex digits with no dashes, so each instance gets a
	/// folder name no other run shares.
	/// </summary>
	private readonly string dir = Path.Combine(Path.GetTempPath(), "taltebex" + Guid.NewGuid().ToString("N"));
	private readonly FBEditorClass editor = new FBEditorClass();
	private readonly FBMovie movie;
	private readonly List<int> steps = new List<int>();

	public ExportDialogTests()
	{
		Directory.CreateDirectory(dir);
		var file = new MovieFile { Width = 80, Height = 60 };
		for (int i = 0; i < 30; i++)
			file.Frames.Add(new MovieFile.Frame { CursorX = i });
		file.Save(Path.Combine(dir, "a.fbr"));
		movie = editor.Load(Path.Combine(dir, "a.fbr"));
		// This handler never cancels. It only records the current step, so the tests can compare
		// steps with 1..N.
		editor.ProgressorEvent += (int count, int current, out bool cancel) => { cancel = false; steps.Add(current); };
	}

	public void Dispose()
	{
		Directory.Delete(dir, true);
	}

	/// <summary>The example's steps: InitParams, then ShowDialog (the options form, if any, is answered first).</summary>
	private DialogResult Export(ExportDialog.ExportType type, out ExportDialog dialog, DialogResult options = DialogResult.None)
	{
		// For OK, the form's own OK button is clicked, so the options form closes as a user would
		// close it. Other results go to Modal.Answer, and None scripts nothing.
		if (options == DialogResult.OK)
			Modal.OnNext(f => Modal.All(f).OfType<Button>().First(b => b.Text == "OK").PerformClick());
		else if (options != DialogResult.None)
			Modal.Answer(options);
		dialog = new ExportDialog();
		dialog.InitParams(Path.Combine(dir, "out"), type, movie, editor);
		return dialog.ShowDialog();
	}

	/// <summary>
	/// Each access reads the output again. It is always named out, with no extension, whatever the
	/// format.
	/// </summary>
	private MovieFile Exported => MovieFile.Load(Path.Combine(dir, "out"));

	[Theory]
	[InlineData(ExportDialog.ExportType.ExportToAvi, "AVI", DialogResult.None, null)]
	[InlineData(ExportDialog.ExportType.ExportToWmv, "WMV", DialogResult.None, null)]
	[InlineData(ExportDialog.ExportType.ExportToExe, "EXE", DialogResult.None, null)]
	[InlineData(ExportDialog.ExportType.ExportToFlash, "SWF", DialogResult.OK, "Flash Export Options")]
	[InlineData(ExportDialog.ExportType.ExportToFlash3, "SWF", DialogResult.None, null)]
	[InlineData(ExportDialog.ExportType.ExportToFLV, "FLV", DialogResult.OK, "Flv export options")]
	public void ExportRunsWithProgressAndTellsTheOutcome(ExportDialog.ExportType type, string format, DialogResult options, string optionsForm)
	{
		// Modal.Shown is static and so outlives earlier tests; clearing it makes the count at the
		// end see only this export's forms.
		Modal.Shown.Clear();
		Assert.Equal(DialogResult.OK, Export(type, out ExportDialog dialog, options));
		// Cursor x equals the frame index, so 0..29 in order shows that every frame was exported,
		// unchanged and in place.
		Assert.Equal(Enumerable.Range(0, 30), Exported.Frames.Select(f => f.CursorX));
		Assert.Equal(format, Exported.Objects["export"][0]["format"]);
		// One progress step per frame, numbered from 1: thirty frames give 1..30.
		Assert.Equal(Enumerable.Range(1, 30), steps);
		Assert.Contains("Completed 100%", Modal.Texts(dialog));
		// With no options form, the prefix "-" matches nothing and 0 is expected; it also avoids
		// StartsWith(null), which throws.
		Assert.Equal(optionsForm == null ? 0 : 1, Modal.Shown.Count(s => s.StartsWith(optionsForm ?? "-")));
	}

	/// <summary>Here the set of ranges is {0, Frames/4, Frames/2, Frames/4} in integer division, 2 pairs
	/// (first, length): 30 frames give 0-6 and 15-21.</summary>
	[Fact]
	public void FlashSetOfRangesExportsTwoRanges()
	{
		Assert.Equal(DialogResult.OK, Export(ExportDialog.ExportType.ExportToFlash2, out _));
		// 30 / 4 = 7 and 30 / 2 = 15, so the pairs (0, 7) and (15, 7) give frames 0-6 and 15-21.
		Assert.Equal(Enumerable.Range(0, 7).Concat(Enumerable.Range(15, 7)), Exported.Frames.Select(f => f.CursorX));
		Assert.Equal("0,7,15,7", Exported.Objects["export"][0]["ranges"]);
	}

	[Theory]
	[InlineData(ExportDialog.ExportType.ExportToFlash)]
	[InlineData(ExportDialog.ExportType.ExportToFLV)]
	public void DecliningTheOptionsFormSkipsTheExport(ExportDialog.ExportType type)
	{
		// Declining the options form ends the dialog before the export starts, so no step is
		// reported and no file is written.
		Assert.Equal(DialogResult.Cancel, Export(type, out _, DialogResult.Cancel));
		Assert.False(File.Exists(Path.Combine(dir, "out")));
		Assert.Empty(steps);
	}

	/// <summary>The dialog is on screen from the first step; Cancel clicked while step 5 pumps messages
	/// reaches the export on step 6, which stops it.</summary>
	[Fact]
	public void CancelIsHandedBackOnTheNextProgressStep()
	{
		bool onScreenAtFirstStep = false;
		editor.ProgressorEvent += (int count, int current, out bool cancel) =>
		{
			cancel = false;
			// Single throws unless exactly one ExportDialog is open, so a dialog left open by
			// another test fails this one.
			var dialog = Application.OpenForms.OfType<ExportDialog>().Single();
			if (current == 1)
				onScreenAtFirstStep = Modal.OnScreen(dialog);
			// BeginInvoke posts the click to the message queue instead of running it inside this
			// handler. Single asserts that the dialog shows only one button.
			if (current == 5)
				dialog.BeginInvoke(new MethodInvoker(() => Modal.All(dialog).OfType<Button>().Single().PerformClick()));
		};
		Assert.Equal(DialogResult.Cancel, Export(ExportDialog.ExportType.ExportToAvi, out ExportDialog shown));
		Assert.True(onScreenAtFirstStep);
		// The export stopped at step 6, the step that handed cancel back, and left no output file.
		Assert.Equal(Enumerable.Range(1, 6), steps);
		Assert.False(File.Exists(Path.Combine(dir, "out")));
		// Six of 30 steps is 6 × 100 / 30 = 20%.
		Assert.Contains("Completed 20%", Modal.Texts(shown));
	}

	[Fact]
	public void ExportIntoAMissingFolderShowsTheErrorAndFails()
	{
		// Answers the error's message box, not the export dialog (modal too) while it exports.
		void AnswerError(Form f)
		{
			// Setting DialogResult to OK closes the message box.
			if (f is ExportDialog) Modal.OnNext(AnswerError); else f.DialogResult = DialogResult.OK;
		}
		Modal.OnNext(AnswerError);
		var dialog = new ExportDialog();
		// The folder named missing is never created, so writing the output fails.
		dialog.InitParams(Path.Combine(dir, "missing", "out"), ExportDialog.ExportType.ExportToWmv, movie, editor);
		Assert.Equal(DialogResult.Cancel, dialog.ShowDialog());
		// The last text shown is the error, and it must name the missing folder.
		Assert.Contains(Path.Combine(dir, "missing"), Modal.Shown.Last());
	}
}
