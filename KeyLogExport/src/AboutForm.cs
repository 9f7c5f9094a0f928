/*
 * Builds a fixed-size About dialog in code, with one label and an OK button; the button's
 * DialogResult closes the form when it is shown with ShowDialog, and AcceptButton maps Enter to
 * it.
 */
using System.Drawing;
using System.Windows.Forms;

namespace KeyLogExport
{
	/// <summary>The sample's About box.</summary>
	public class AboutForm : Form
	{
		public AboutForm()
		{
			Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(200, 80) };
			Controls.Add(new Label { Text = "KeyLogExport sample: exports a movie's key log and events.", Location = new Point(12, 20), Size = new Size(270, 40) });
			Controls.Add(ok);
			AcceptButton = ok;
			ClientSize = new Size(290, 115);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = MinimizeBox = false;
			StartPosition = FormStartPosition.CenterParent;
			Text = "About KeyLogExport";
		}
	}
}
