using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

/// <summary>
/// Closes the modal dialogs a test opens: each queued answer is applied to the next modal form
/// (a MessageBox, a form's ShowDialog or a file dialog) on the UI thread.
/// </summary>
public static class Modal
{
	private static readonly Queue<Action<Form>> answers = new Queue<Action<Form>>();
	private static readonly Timer timer = new Timer { Interval = 50 };
	public static readonly List<string> Shown = new List<string>();

	static Modal()
	{
		// Mono's file dialog falls back to the Desktop folder and refuses every name while it is missing.
		System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop));
		timer.Tick += (s, e) =>
		{
			Form f = Application.OpenForms.Cast<Form>().LastOrDefault(x => x.Modal);
			if (f == null || answers.Count == 0) return;
			if (answers.Count == 1) timer.Stop();
			Shown.Add(f.Text + "\n" + Texts(f));
			answers.Dequeue()(f);
		};
	}

	/// <summary>Queues an action on the next modal form (its text is recorded in Shown).</summary>
	public static void OnNext(Action<Form> answer)
	{
		answers.Enqueue(answer);
		timer.Start();
	}

	/// <summary>Answers the next modal form (a message box or dialog) with result.</summary>
	public static void Answer(DialogResult result)
	{
		OnNext(f => f.DialogResult = result);
	}

	/// <summary>Answers the next file dialog with the path and its Open/Save button.</summary>
	public static void ChooseFile(string path)
	{
		OnNext(f =>
		{
			All(f).OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
			All(f).OfType<Button>().First(b => b.Text == "Open" || b.Text == "Save").PerformClick();
		});
	}

	/// <summary>The texts of a form's controls, all levels down (a message box's message first).</summary>
	public static string Texts(Control f)
	{
		var message = f.GetType().GetField("msgbox_text", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
		return (message == null ? "" : message.GetValue(f)) + "\n" + string.Join("\n", All(f).Select(c => c.Text));
	}

	/// <summary>Whether the form's window is mapped on the X display (Mono's own record of it).</summary>
	public static bool OnScreen(Form f)
	{
		var hwnd = typeof(Form).Assembly.GetType("System.Windows.Forms.Hwnd");
		object window = hwnd.GetMethod("ObjectFromHandle").Invoke(null, new object[] { f.Handle });
		return (bool)hwnd.GetProperty("Mapped").GetValue(window, null);
	}

	public static IEnumerable<Control> All(Control c)
	{
		return c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(All(x)));
	}
}
