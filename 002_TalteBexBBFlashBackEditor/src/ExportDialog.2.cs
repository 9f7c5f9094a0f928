using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace TalteBex.BB_FlashBack_Editor
{
	public partial class ExportDialog
	{
		/// <summary>Hooks the editor's progress to the dialog and runs the export as the dialog loads.</summary>
		private void ExportDialog_Load(object sender, EventArgs e)
		{
			editor.ProgressorEvent += editor_ProgressorEvent;
			StartExport();
		}

		/// <summary>Mono closes a modal dialog as soon as the Cancel button sets DialogResult, before its
		/// click handler runs: the dialog then stays (still hooked) until the export has stopped and
		/// StartExport sets the result again.</summary>
		private void ExportDialog_Closing(object sender, CancelEventArgs e)
		{
			if (DialogResult == DialogResult.Cancel && !processCancel)
			{
				e.Cancel = true;
				return;
			}
			editor.ProgressorEvent -= editor_ProgressorEvent;
		}
	}
}
