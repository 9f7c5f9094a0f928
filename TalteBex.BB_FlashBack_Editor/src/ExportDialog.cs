/*
 * Runs one export of an FBMovie to the format picked by ExportType, shows its progress, and lets
 * the user cancel it. InitParams must run before StartExport, which reads the file name, type,
 * movie and editor it stores. During the export, editor_ProgressorEvent updates the bar and label
 * and returns processCancel, which the Cancel button sets. When the export call returns or throws,
 * StartExport sets DialogResult from processCancel: OK if the export finished, Cancel otherwise.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using MidaRa;

namespace TalteBex.BB_FlashBack_Editor
{
	public partial class ExportDialog : System.Windows.Forms.Form
	{
		private System.Windows.Forms.ProgressBar exportProgressBar;
		private System.Windows.Forms.Button cancelButton;
		private System.Windows.Forms.Label exportLabel;
		private string fileName;
		private ExportType exportType;
		private FBMovie movie;
		private FBEditorClass editor;
		/// <summary>
		/// Set by the Cancel button, by an options form that isn't confirmed, or by an export
		/// exception. The progress handler returns it to the exporter, and StartExport's finally
		/// block turns it into the dialog result.
		/// </summary>
		private bool processCancel;
		/// <summary>
		/// Label prefix for the running export, set in each branch before the export call begins
		/// reporting progress.
		/// </summary>
		private string infoString="";
		private System.ComponentModel.Container components=null;

		public enum ExportType
		{
			ExportToAvi=0,
			ExportToWmv=1,
			ExportToFlash=2,
			ExportToFlash2=3,
			ExportToFlash3=4,
			ExportToFLV=5,
			ExportToExe=6
		}

		public ExportDialog()
		{
			InitializeComponent();
		}

		public void InitParams(string FileName,ExportType Type,FBMovie Movie,FBEditorClass Editor)
		{
			fileName=FileName;
			exportType=Type;
			movie=Movie;
			editor=Editor;
		}

		private void StartExport()
		{
			try
			{
				progressorCount=0;
				switch(exportType)
				{
					case ExportType.ExportToExe:
						FBExportToEXEParamsClass paramsExe=new FBExportToEXEParamsClass();
						movie.GetDefaultEXEParams(paramsExe);
						// With ShowOptions off, the library exports with the default parameters
						// and doesn't prompt.
						paramsExe.ShowOptions=false;

						infoString="Exporting to EXE... ";
						movie.ExportToEXE(fileName,paramsExe);
						break;

					case ExportType.ExportToAvi:
						FBExportToAVIParamsClass paramsAvi=new FBExportToAVIParamsClass();
						movie.GetDefaultAVIParams(paramsAvi);

						infoString="Exporting to AVI... ";
						paramsAvi.ShowOptions=false;
						movie.ExportToAVI(fileName,paramsAvi);
						break;

					case ExportType.ExportToWmv:
						FBExportToWMVParamsClass paramsWmv=new FBExportToWMVParamsClass();
						movie.GetDefaultWMVParams(paramsWmv);

						paramsWmv.ShowOptions=false;
						infoString="Exporting to WMV... ";
						movie.ExportToWMV(fileName,paramsWmv);
						break;

					case ExportType.ExportToFlash:
						ExportToFlash(false);
						break;

					case ExportType.ExportToFlash3:
						ExportToFlash(true);
						break;

					case ExportType.ExportToFlash2:
						FBExportToSWFParamsClass paramsSwf=new FBExportToSWFParamsClass();
						movie.GetDefaultSWFParams(paramsSwf);
						paramsSwf.ShowOptions=false;

						infoString="Exporting to Flash... ";
						// Integer division truncates. With Frames=100 the array is 0, 25, 50, 25,
						// and Length/2 passes 2 as the last argument.
						int[] seriesBegin=new int[4];
						seriesBegin[0]=0;
						seriesBegin[1]=movie.Frames/4;
						seriesBegin[2]=movie.Frames/2;
						seriesBegin[3]=movie.Frames/4;
						movie.ExportFramesSequencesToSWF(fileName,paramsSwf,seriesBegin,seriesBegin.Length/2);
						break;

					case ExportType.ExportToFLV:
						FBExportToFLVParamsClass paramsFlv=new FBExportToFLVParamsClass();
						movie.GetDefaultFLVParams(paramsFlv);
						paramsFlv.ShowOptions=false;
                        
						// If this form does not return OK, no export runs and the dialog closes as
						// cancelled.
						using(FlvExportOptionsForm optionsForm=new FlvExportOptionsForm(movie,paramsFlv,editor))
						{
							if(optionsForm.ShowDialog()==DialogResult.OK)
							{
								infoString="Exporting to FLV... ";
								movie.ExportToFLV(fileName,paramsFlv);
							}
							else
								processCancel=true;
						}
						break;
				}
			}
			catch(Exception e)
			{
				// An export failure is reported and treated like a cancel, so the dialog closes
				// with Cancel.
				MessageBox.Show(e.Message);
				processCancel=true;
			}
			finally
			{
				// Setting DialogResult on a modal form closes it, so the dialog ends as soon as
				// the export call returns or throws.
				if(processCancel)
					this.DialogResult=DialogResult.Cancel;
				else
					this.DialogResult=DialogResult.OK;
			}
		}

		/// <summary>
		/// showFBOptions=true lets the library show its own options. With false, this dialog's
		/// FlashExportOptionsForm asks instead, and anything but OK skips the export and cancels the
		/// dialog.
		/// </summary>
		private void ExportToFlash(bool showFBOptions)
		{
			FBExportToSWFParamsClass paramsSwf=new FBExportToSWFParamsClass();
			movie.GetDefaultSWFParams(paramsSwf);
			paramsSwf.ShowOptions=showFBOptions;

			infoString="Exporting to Flash... ";
			if(!showFBOptions)
			{
				using(FlashExportOptionsForm optionsForm=new FlashExportOptionsForm(movie,paramsSwf))
					if(optionsForm.ShowDialog()!=DialogResult.OK)
					{
						processCancel=true;
						return;
					}
			}
			movie.ExportToSWF(fileName,paramsSwf);
		}

		int progressorCount;
		/// <summary>
		/// Progress handler: count is the total and current the amount done, so the bar's Maximum
		/// and Value follow the exporter on every call.
		/// </summary>
		internal void editor_ProgressorEvent(int count,int current,out bool cancel)
		{
			progressorCount++;
			this.Visible=true;
			exportProgressBar.Maximum=count;
			exportProgressBar.Value=current;
			// Percentage with two decimals. For example, count=3 and current=1 gives 33.33.
			exportLabel.Text=infoString+"            Completed "+Math.Round(100*(double)current/count,2).ToString()+"%"; 
			cancel=processCancel;
			// DoEvents processes pending messages, so a Cancel click can set processCancel before
			// the next call reads it.
			Application.DoEvents();
		}

		protected override void Dispose(bool disposing)
		{
			if(disposing)
			{
				if (components!=null)
					components.Dispose();
			}
			base.Dispose(disposing);
		}
		#region Windows Form Designer generated code
		private void InitializeComponent()
		{
			this.exportProgressBar = new System.Windows.Forms.ProgressBar();
			this.cancelButton = new System.Windows.Forms.Button();
			this.exportLabel = new System.Windows.Forms.Label();
			this.SuspendLayout();
			// 
			// exportProgressBar
			// 
			this.exportProgressBar.Location = new System.Drawing.Point(16, 48);
			this.exportProgressBar.Name = "exportProgressBar";
			this.exportProgressBar.Size = new System.Drawing.Size(352, 32);
			this.exportProgressBar.TabIndex = 2;
			// 
			// cancelButton
			// 
			this.cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cancelButton.Location = new System.Drawing.Point(288, 112);
			this.cancelButton.Name = "cancelButton";
			this.cancelButton.Size = new System.Drawing.Size(75, 25);
			this.cancelButton.TabIndex = 0;
			this.cancelButton.Text = "Cancel";
			this.cancelButton.Click += new System.EventHandler(this.cancelButton_Click);
			// 
			// exportLabel
			// 
			this.exportLabel.Location = new System.Drawing.Point(16, 24);
			this.exportLabel.Name = "exportLabel";
			this.exportLabel.Size = new System.Drawing.Size(352, 16);
			this.exportLabel.TabIndex = 1;
			// 
			// ExportDialog
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.cancelButton;
			this.ClientSize = new System.Drawing.Size(380, 151);
			this.ControlBox = false;
			this.Controls.Add(this.exportLabel);
			this.Controls.Add(this.cancelButton);
			this.Controls.Add(this.exportProgressBar);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "ExportDialog";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Export";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.ExportDialog_Closing);
			this.Load += new System.EventHandler(this.ExportDialog_Load);
			this.ResumeLayout(false);
		}
		#endregion
	
		private void cancelButton_Click(object sender, System.EventArgs e)
		{
			// Disabling the button blocks repeat clicks. The export only stops when the next
			// progress call passes the flag back to the exporter.
			cancelButton.Enabled=false;
			processCancel=true;
		}
	}
}
