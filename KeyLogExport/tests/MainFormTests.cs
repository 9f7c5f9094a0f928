/*
 * Drives the KeyLogExport main form through its named controls and checks what it shows, writes
 * and warns about. The constructor saves two small movies into a fresh temp folder, clears the
 * messages recorded by Modal and shows the form. Dispose closes the form and deletes the folder.
 * Helpers find controls by name through Modal.All, click buttons after bringing their tab page
 * forward, and read the frame and action boxes or an exported events file. Each test queues a
 * DialogResult with Modal.Answer, or a path with Modal.ChooseFile, before the click that is
 * expected to open a box or dialog.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using KeyLogExport;
using Stubs;
using Xunit;

public class MainFormTests : IDisposable
{
	/// <summary>
	/// A new GUID in N format names the folder, so each test instance writes its movies and exports
	/// to a folder of its own.
	/// </summary>
	private readonly string dir = Path.Combine(Path.GetTempPath(), "keylog" + Guid.NewGuid().ToString("N"));
	/// <summary>
	/// xUnit builds a new instance of this class for each test, so every test gets its own form.
	/// </summary>
	private readonly MainForm form = new MainForm();
	private readonly string first, second;

	public MainFormTests()
	{
		// The folder must exist before Movie saves into it.
		Directory.CreateDirectory(dir);
		// Frames 1 and 3 have no actions; a marker sits on frame 2.
		first = Movie("first.fbr", new[] {
			new[] { Act(2, 0, 10, 20), Act(3, 0, 3, 4, 32, 32) },
			new MovieFile.MovieAction[0],
			new[] { Act(4, 200, 72, 'H'), Act(4, 220, 73, 'i'), Act(4, 240, 13, '\r'), Act(1, 260, 1, 1, 12, 22) },
			new MovieFile.MovieAction[0],
			new[] { Act(4, 400, 88, 'X'), Act(4, 420, 8, '\b'), Act(4, 440, 79, 'o'), Act(3, 450, 5, 6, 16, 24) } },
			m => m.GetObjects("markers").Add(new Dictionary<string, string> { { "frame", "2" }, { "name", "Intro" } }));
		// Frame 0 holds only an id 3 action with hot spot 7 x 8 and size 48 x 48. Frame 1 holds
		// one id 4 action at 90 ms with key code 75.
		second = Movie("second.fbr", new[] { new[] { Act(3, 0, 7, 8, 48, 48) }, new[] { Act(4, 90, 75, 'k') } }, m => { });
		// Shown is reached through the type, so it is cleared here to keep earlier tests' messages
		// out of this test's assertions.
		Modal.Shown.Clear();
		// Showing the form makes its controls visible, which PerformClick and Focus need before
		// they take effect.
		form.Show();
	}

	public void Dispose()
	{
		form.Dispose();
		Directory.Delete(dir, true);
	}

	private static MovieFile.MovieAction Act(int id, int time, params int[] data)
	{
		// Each int becomes four bytes in machine byte order. So Act(4, 220, 73, 'i') carries the
		// eight data bytes 73 0 0 0 105 0 0 0, the tail of the dump checked in
		// EventHeaderIsDecodedFromTheActionBytes.
		return new MovieFile.MovieAction { Id = id, Time = time, Data = data.SelectMany(BitConverter.GetBytes).ToArray() };
	}

	private string Movie(string name, MovieFile.MovieAction[][] frames, Action<MovieFile> more)
	{
		var movie = new MovieFile();
		for (int i = 0; i < frames.Length; i++)
			movie.Frames.Add(new MovieFile.Frame { CursorX = 10 + i, CursorY = 20 + i * 10, Actions = frames[i].ToList() });
		more(movie);
		string path = Path.Combine(dir, name);
		movie.Save(path);
		return path;
	}

	private T C<T>(string name) where T : Control
	{
		// First throws when no control has the name, and the cast throws when the control has
		// another type, so a renamed or retyped control fails the test at once.
		return (T)Modal.All(form).First(c => c.Name == name);
	}

	private string Text(string name)
	{
		return C<Control>(name).Text;
	}

	private void Click(string name)
	{
		var button = C<Button>(name);
		// A button on an unselected tab page is not visible, and PerformClick does nothing on it,
		// so its page is selected first.
		if (button.Parent is TabPage)
			C<TabControl>("tabControl").SelectedTab = (TabPage)button.Parent;
		button.PerformClick();
	}

	private void Load(string path)
	{
		C<TextBox>("tbFBRFile").Text = path;
		Click("btnLoad");
	}

	private string At()
	{
		return Text("tbFrame") + "/" + Text("tbAction");
	}

	private string[] Exported(params string[] keep)
	{
		// Only the named boxes end up checked, and every other kind filter is cleared.
		foreach (string box in new[] { "cbMouse", "cbMousePos", "cbMouseShape", "cbKeyboard", "cbMarkers" })
			C<CheckBox>(box).Checked = keep.Contains(box);
		string path = Path.Combine(dir, "events.xml");
		C<TextBox>("tbEventsExport").Text = path;
		Modal.Answer(DialogResult.OK);
		Click("btnExport");
		Assert.Contains("Events have been exported.", Modal.Shown.Last());
		// A marker element becomes frame, marker and its name, and any other element becomes frame
		// and kind, for example 2 marker Intro or 4 mouse shape.
		return XDocument.Load(path).Root.Elements().Select(e => e.Attribute("frame").Value + " " + (e.Name == "marker" ? "marker " + e.Attribute("name").Value : e.Attribute("kind").Value)).ToArray();
	}

	[Fact]
	public void K1_TabsAreDisabledUntilAMovieIsLoaded()
	{
		Assert.False(C<TabControl>("tabControl").Enabled);
		Assert.False(C<Button>("btnUnload").Enabled);
		Load(first);
		Assert.True(C<TabControl>("tabControl").Enabled);
		Assert.False(C<Button>("btnLoad").Enabled);
	}

	[Fact]
	public void K2_ChosenMovieLoadsAndUnloads()
	{
		Modal.ChooseFile(first);
		Click("btnOpen");
		Assert.Equal(first, Text("tbFBRFile"));
		Click("btnLoad");
		// The first movie has five frames, so the range is 0 - 4.
		Assert.Equal("Frame number (0 - 4):", Text("lbFrame"));
		Click("btnUnload");
		Assert.False(C<TabControl>("tabControl").Enabled);
		Assert.True(C<Button>("btnLoad").Enabled);
		// Loading another movie shows its own cursor, though the frame number stays 0.
		Load(second);
		// Position 10 x 20 comes from Movie's frame 0, and hot spot 7 x 8 comes from the second
		// movie's only shape action.
		Assert.StartsWith("Position: 10 x 20\r\nHotSpot: 7 x 8\r\nSize: 48 x 48", Text("tbCursor"));
	}

	[Fact]
	public void K2_MissingFileAndNonMovieWarn()
	{
		string notMovie = Path.Combine(dir, "note.fbr");
		File.WriteAllText(notMovie, "not a movie");
		Modal.Answer(DialogResult.OK);
		Load(Path.Combine(dir, "gone.fbr"));
		Modal.Answer(DialogResult.OK);
		Load(notMovie);
		// The second line of each recorded message holds its text, since the caption takes the
		// first line.
		Assert.Equal(new[] { "Please select an FBR file.", "The file couldn't be loaded." }, Modal.Shown.Select(s => s.Split('\n')[1]));
		Assert.False(C<TabControl>("tabControl").Enabled);
	}

	[Fact]
	public void K3_EventsTabShowsEventsAndSteps()
	{
		Load(first);
		Assert.StartsWith("Event ID: 2\r\n", Text("tbData"));
		Click("btnNextEvent");
		Assert.StartsWith("Event ID: 3\r\n", Text("tbData"));
		Click("btnLastEvent");
		Assert.Equal("4/3", At());
		Assert.Contains("Event time: 450 ms", Text("tbData"));
		Click("btnFirstEvent");
		Assert.Equal("0/0", At());
	}

	[Fact]
	public void EventSteppingCrossesEmptyFramesBothWaysAndStopsAtTheEnds()
	{
		Load(first);
		Click("btnPrevEvent");
		Assert.Equal("0/0", At());
		var path = new List<string>();
		for (int i = 0; i < 7; i++)
		{
			Click("btnNextEvent");
			path.Add(At());
		}
		// Frames 1 and 3 have no actions, yet stepping stops on each of them at index 0 before
		// moving on.
		Assert.Equal(new[] { "0/1", "1/0", "2/0", "2/1", "2/2", "2/3", "3/0" }, path);
		Assert.Equal("", Text("tbData"));
		Click("btnNextEvent");
		Assert.Equal("4/0", At());
		Click("btnLastEvent");
		Click("btnNextEvent");
		// Stepping past the last event leaves the position unchanged.
		Assert.Equal("4/3", At());
		C<TextBox>("tbFrame").Text = "2";
		path.Clear();
		for (int i = 0; i < 3; i++)
		{
			Click("btnPrevEvent");
			path.Add(At());
		}
		// From frame 2, stepping back lands on empty frame 1 at index 0, then on action 1, the
		// last action of frame 0, then on 0/0.
		Assert.Equal(new[] { "1/0", "0/1", "0/0" }, path);
		Assert.Empty(Modal.Shown);
	}

	[Fact]
	public void AFramePastTheLastShowsNoEventAndNoErrorAndAFrameThatIsNoNumberWarns()
	{
		Load(first);
		C<TextBox>("tbFrame").Focus();
		C<TextBox>("tbFrame").Text = "9";
		C<TextBox>("tbAction").Focus();
		// Frame 9 has no actions, so the largest event index is 0 - 1 = -1.
		Assert.Equal("Event number (max -1):", Text("lbAction"));
		Assert.Equal("", Text("tbData"));
		Assert.Empty(Modal.Shown);
		// Cleared: the change and then leaving the box each show the parse error.
		Modal.Answer(DialogResult.OK);
		Modal.Answer(DialogResult.OK);
		C<TextBox>("tbFrame").Focus();
		C<TextBox>("tbFrame").Text = "";
		C<TextBox>("tbAction").Focus();
		Assert.Equal(2, Modal.Shown.Count);
	}

	[Fact]
	public void EventHeaderIsDecodedFromTheActionBytes()
	{
		Load(first);
		C<TextBox>("tbFrame").Text = "2";
		C<TextBox>("tbAction").Text = "1";
		// The dump starts with the header values 20, 4 and 220. The size is the twelve header
		// bytes plus the eight data bytes.
		Assert.Equal("Event ID: 4\r\nEvent size: 20 bytes\r\nEvent time: 220 ms\r\nEventdata:\r\n20 0 0 0 4 0 0 0 220 0 0 0 73 0 0 0 105 0 0 0 ", Text("tbData"));
	}

	[Fact]
	public void K4_MouseTabShowsCursorPerFrame()
	{
		Load(first);
		var seen = new List<string>();
		foreach (string button in new[] { "btnNext", "btnLast", "btnNext", "btnPrev", "btnFirst", "btnPrev" })
		{
			Click(button);
			seen.Add(Text("tbMouseFrame") + ": " + Text("tbCursor").Replace("\r\n", "; "));
		}
		// Frames 1 and 3 have no shape action and keep the 3 x 4, 32 x 32 shape set on frame 0.
		// Only frame 4 shows its own 5 x 6, 16 x 24 shape. Next on the last frame and Prev on
		// frame 0 both stay put.
		Assert.Equal(new[] {
			"1: Position: 11 x 30; HotSpot: 3 x 4; Size: 32 x 32; ",
			"4: Position: 14 x 60; HotSpot: 5 x 6; Size: 16 x 24; ",
			"4: Position: 14 x 60; HotSpot: 5 x 6; Size: 16 x 24; ",
			"3: Position: 13 x 50; HotSpot: 3 x 4; Size: 32 x 32; ",
			"0: Position: 10 x 20; HotSpot: 3 x 4; Size: 32 x 32; ",
			"0: Position: 10 x 20; HotSpot: 3 x 4; Size: 32 x 32; " }, seen);
	}

	[Fact]
	public void K5_ExportsKeyLogAsSentencesOrRaw()
	{
		Load(first);
		Modal.Answer(DialogResult.OK);
		Click("btnExportKeyLog");
		Assert.Contains("Please select an output file.", Modal.Shown.Single());
		string path = Path.Combine(dir, "keys.rtf");
		Modal.ChooseFile(path);
		Click("btnBrowseKeyLog");
		Modal.Answer(DialogResult.OK);
		Click("btnExportKeyLog");
		// In sentence form, Enter becomes a line break and Back removes the X typed before it,
		// which leaves Hi, a line break and o.
		Assert.Equal("Hi\r\no", File.ReadAllText(path));
		C<RadioButton>("rbRaw").Checked = true;
		Modal.Answer(DialogResult.OK);
		Click("btnExportKeyLog");
		// Raw form gives one line per key action with its frame, time and key name, so 'i' sent
		// with key code 73 appears as I.
		Assert.Equal(new[] { "frame 2, 200 ms: H", "frame 2, 220 ms: I", "frame 2, 240 ms: Enter", "frame 4, 400 ms: X", "frame 4, 420 ms: Back", "frame 4, 440 ms: O" }, File.ReadAllLines(path));
		Assert.Contains("A KeyLog has been exported.", Modal.Shown.Last());
	}

	[Fact]
	public void K6_KeyLogDialogListsTheKeys()
	{
		Load(second);
		Modal.Answer(DialogResult.OK);
		Click("btnShowKeyLog");
		Assert.StartsWith("Key log\n", Modal.Shown.Single());
		Assert.Contains("frame 1, 90 ms: K", Modal.Shown.Single());
	}

	[Fact]
	public void K7_ExportsEventsOfTheCheckedKinds()
	{
		Load(first);
		C<TextBox>("tbEventsExport").Text = "";
		Modal.Answer(DialogResult.OK);
		Click("btnExport");
		Assert.Contains("Please select an output file.", Modal.Shown.Single());
		// With every kind checked, the list follows frame order, and on frame 2 the marker comes
		// after that frame's actions.
		Assert.Equal(new[] { "0 mouse position", "0 mouse shape", "2 keyboard", "2 keyboard", "2 keyboard", "2 mouse", "2 marker Intro",
			"4 keyboard", "4 keyboard", "4 keyboard", "4 mouse shape" }, Exported("cbMouse", "cbMousePos", "cbMouseShape", "cbKeyboard", "cbMarkers"));
	}

	[Theory]
	[InlineData("cbMouse", "2 mouse")]
	[InlineData("cbMousePos", "0 mouse position")]
	[InlineData("cbMouseShape", "0 mouse shape|4 mouse shape")]
	[InlineData("cbKeyboard", "2 keyboard|2 keyboard|2 keyboard|4 keyboard|4 keyboard|4 keyboard")]
	[InlineData("cbMarkers", "2 marker Intro")]
	public void EachFilterBitExportsItsKindAlone(string box, string expected)
	{
		Load(first);
		Assert.Equal(expected.Split('|'), Exported(box));
	}

	[Fact]
	public void K8_AboutThenClose()
	{
		Modal.Answer(DialogResult.OK);
		Click("btnAbout");
		Assert.StartsWith("About KeyLogExport\n", Modal.Shown.Single());
		Click("btnClose");
		Assert.True(form.IsDisposed);
	}
}
