using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace TalteBex.BB_FlashBack_Editor
{
	public partial class ExportDialog
	{
		/// <summary>Hooks the editor's progress to the dialog as it loads; the export starts once it is shown.</summary>
		private void ExportDialog_Load(object sender, EventArgs e)
		{
			editor.ProgressorEvent += editor_ProgressorEvent;
			Shown += ExportDialog_Shown;
		}

		/// <summary>Runs the export once the dialog is on screen, so its progress shows and Cancel can be clicked.</summary>
		private void ExportDialog_Shown(object sender, EventArgs e)
		{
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
