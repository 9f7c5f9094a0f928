/*
 * A Windows Forms window that loads a movie file through the MidaRa editor, then lets the user
 * step through each frame's raw events, view the mouse cursor for any frame, and export the key
 * log or a filtered event list. The three MidaRa fields are filled together by btnLoad_Click and
 * cleared together by btnUnload_Click. UpdateState keys the whole UI off fbEditor being null, so
 * the tabs can only be used after a successful load. Frame and event text boxes drive the views:
 * their TextChanged handlers call GetEvent or GetCursor. Because tbFrame_TextChanged resets the
 * event index, navigation code must write the frame before the event.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Resources;

namespace KeyLogExport
{
	/// <summary>
	/// Summary description for MainForm.
	/// </summary>
	public class MainForm : System.Windows.Forms.Form
	{
		private System.Windows.Forms.TabPage tabKeyLog;
		private System.Windows.Forms.TabPage tabEventsBrowser;
		private System.Windows.Forms.Button btnShowKeyLog;
		private System.Windows.Forms.Button btnExportKeyLog;
		private System.Windows.Forms.RadioButton rbRaw;
		private System.Windows.Forms.RadioButton rbSentence;
		private System.Windows.Forms.Button btnBrowseKeyLog;
		private System.Windows.Forms.TextBox tbOut;
		private System.Windows.Forms.Label lbOut;
		private System.Windows.Forms.TextBox tbData;
		private System.Windows.Forms.TextBox tbAction;
		private System.Windows.Forms.TextBox tbFrame;
		private System.Windows.Forms.Label lbAction;
		private System.Windows.Forms.Label lbFrame;
		private System.Windows.Forms.TabPage tabMouseCursor;
		private System.Windows.Forms.TextBox tbCursor;
		private System.Windows.Forms.Panel panCursor;
		private System.Windows.Forms.TabPage tabEventsExport;
		private System.Windows.Forms.Button btnBrowseEvents;
		private System.Windows.Forms.Label lbEventsExport;
		private System.Windows.Forms.CheckBox cbMouse;
		private System.Windows.Forms.CheckBox cbKeyboard;
		private System.Windows.Forms.CheckBox cbMarkers;
		private System.Windows.Forms.CheckBox cbMousePos;
		private System.Windows.Forms.CheckBox cbMouseShape;
		private System.Windows.Forms.Label lbFBRFile;
		private System.Windows.Forms.TextBox tbFBRFile;
		private System.Windows.Forms.Button btnLoad;
		private System.Windows.Forms.Button btnUnload;
		private System.Windows.Forms.TabControl tabControl;
		private System.Windows.Forms.Button btnFirstEvent;
		private System.Windows.Forms.Button btnNextEvent;
		private System.Windows.Forms.Button btnLastEvent;
		private System.Windows.Forms.TextBox tbMouseFrame;
		private System.Windows.Forms.Label lbMouseFrame;
		private System.Windows.Forms.TextBox tbEventsExport;
		private System.Windows.Forms.Button btnClose;
		private System.Windows.Forms.OpenFileDialog dlgOpenFile;
		private System.Windows.Forms.SaveFileDialog dlgSaveFile;
		private System.Windows.Forms.Button btnExport;
		private System.Windows.Forms.Button btnOpen;
		private System.Windows.Forms.Button btnAbout;
		private System.Windows.Forms.Button btnPrevEvent;
		private System.Windows.Forms.Button btnLast;
		private System.Windows.Forms.Button btnNext;
		private System.Windows.Forms.Button btnPrev;
		private System.Windows.Forms.Button btnFirst;

		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// fbEditor is the field every handler tests: it is set on load, set back to null when a
		/// load fails, and cleared on unload. fbFrames is read without its own null check, relying
		/// on that test or on the disabled tabs.
		/// </summary>
		Bitmap mousebmp = null;
		MidaRa.FBEditor fbEditor = null;
		MidaRa.FBMovie fbMovie = null;
		MidaRa.FBFrames fbFrames = null;

		public MainForm()
		{
			InitializeComponent();

			// This is the off-screen buffer for the cursor image. It is filled in GetCursor and
			// copied to panCursor on every paint.
			mousebmp = new Bitmap(100, 100, System.Drawing.Imaging.PixelFormat.Format32bppPArgb);

			// fbEditor is still null here, so this disables the tabs and Unload and leaves only
			// file selection and Load usable.
			UpdateState();
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(MainForm));
			this.btnClose = new System.Windows.Forms.Button();
			this.dlgOpenFile = new System.Windows.Forms.OpenFileDialog();
			this.dlgSaveFile = new System.Windows.Forms.SaveFileDialog();
			this.tabControl = new System.Windows.Forms.TabControl();
			this.tabEventsBrowser = new System.Windows.Forms.TabPage();
			this.btnLastEvent = new System.Windows.Forms.Button();
			this.btnNextEvent = new System.Windows.Forms.Button();
			this.btnPrevEvent = new System.Windows.Forms.Button();
			this.btnFirstEvent = new System.Windows.Forms.Button();
			this.tbData = new System.Windows.Forms.TextBox();
			this.tbAction = new System.Windows.Forms.TextBox();
			this.tbFrame = new System.Windows.Forms.TextBox();
			this.lbAction = new System.Windows.Forms.Label();
			this.lbFrame = new System.Windows.Forms.Label();
			this.tabKeyLog = new System.Windows.Forms.TabPage();
			this.btnShowKeyLog = new System.Windows.Forms.Button();
			this.btnExportKeyLog = new System.Windows.Forms.Button();
			this.rbRaw = new System.Windows.Forms.RadioButton();
			this.rbSentence = new System.Windows.Forms.RadioButton();
			this.btnBrowseKeyLog = new System.Windows.Forms.Button();
			this.tbOut = new System.Windows.Forms.TextBox();
			this.lbOut = new System.Windows.Forms.Label();
			this.tabMouseCursor = new System.Windows.Forms.TabPage();
			this.btnLast = new System.Windows.Forms.Button();
			this.btnNext = new System.Windows.Forms.Button();
			this.btnPrev = new System.Windows.Forms.Button();
			this.btnFirst = new System.Windows.Forms.Button();
			this.panCursor = new System.Windows.Forms.Panel();
			this.tbCursor = new System.Windows.Forms.TextBox();
			this.tbMouseFrame = new System.Windows.Forms.TextBox();
			this.lbMouseFrame = new System.Windows.Forms.Label();
			this.tabEventsExport = new System.Windows.Forms.TabPage();
			this.cbMouseShape = new System.Windows.Forms.CheckBox();
			this.cbMousePos = new System.Windows.Forms.CheckBox();
			this.btnExport = new System.Windows.Forms.Button();
			this.cbMarkers = new System.Windows.Forms.CheckBox();
			this.cbKeyboard = new System.Windows.Forms.CheckBox();
			this.cbMouse = new System.Windows.Forms.CheckBox();
			this.btnBrowseEvents = new System.Windows.Forms.Button();
			this.tbEventsExport = new System.Windows.Forms.TextBox();
			this.lbEventsExport = new System.Windows.Forms.Label();
			this.btnOpen = new System.Windows.Forms.Button();
			this.tbFBRFile = new System.Windows.Forms.TextBox();
			this.lbFBRFile = new System.Windows.Forms.Label();
			this.btnLoad = new System.Windows.Forms.Button();
			this.btnUnload = new System.Windows.Forms.Button();
			this.btnAbout = new System.Windows.Forms.Button();
			this.tabControl.SuspendLayout();
			this.tabEventsBrowser.SuspendLayout();
			this.tabKeyLog.SuspendLayout();
			this.tabMouseCursor.SuspendLayout();
			this.tabEventsExport.SuspendLayout();
			this.SuspendLayout();
			// 
			// btnClose
			// 
			this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
			this.btnClose.Location = new System.Drawing.Point(381, 416);
			this.btnClose.Name = "btnClose";
			this.btnClose.TabIndex = 5;
			this.btnClose.Text = "Close";
			this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
			// 
			// dlgOpenFile
			// 
			this.dlgOpenFile.DefaultExt = "fbr";
			this.dlgOpenFile.Filter = "FBR files (*.fbr)|*.fbr";
			// 
			// dlgSaveFile
			// 
			this.dlgSaveFile.DefaultExt = "xml";
			this.dlgSaveFile.Filter = "XML files (*.xml)|*.xml|RTF files (*.rtf)|*.rtf";
			// 
			// tabControl
			// 
			this.tabControl.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tabControl.Controls.Add(this.tabEventsBrowser);
			this.tabControl.Controls.Add(this.tabKeyLog);
			this.tabControl.Controls.Add(this.tabMouseCursor);
			this.tabControl.Controls.Add(this.tabEventsExport);
			this.tabControl.Location = new System.Drawing.Point(8, 75);
			this.tabControl.Name = "tabControl";
			this.tabControl.SelectedIndex = 0;
			this.tabControl.Size = new System.Drawing.Size(448, 331);
			this.tabControl.TabIndex = 3;
			// 
			// tabEventsBrowser
			// 
			this.tabEventsBrowser.Controls.Add(this.btnLastEvent);
			this.tabEventsBrowser.Controls.Add(this.btnNextEvent);
			this.tabEventsBrowser.Controls.Add(this.btnPrevEvent);
			this.tabEventsBrowser.Controls.Add(this.btnFirstEvent);
			this.tabEventsBrowser.Controls.Add(this.tbData);
			this.tabEventsBrowser.Controls.Add(this.tbAction);
			this.tabEventsBrowser.Controls.Add(this.tbFrame);
			this.tabEventsBrowser.Controls.Add(this.lbAction);
			this.tabEventsBrowser.Controls.Add(this.lbFrame);
			this.tabEventsBrowser.Location = new System.Drawing.Point(4, 22);
			this.tabEventsBrowser.Name = "tabEventsBrowser";
			this.tabEventsBrowser.Size = new System.Drawing.Size(440, 305);
			this.tabEventsBrowser.TabIndex = 1;
			this.tabEventsBrowser.Text = "Events Browser";
			// 
			// btnLastEvent
			// 
			this.btnLastEvent.Location = new System.Drawing.Point(120, 44);
			this.btnLastEvent.Name = "btnLastEvent";
			this.btnLastEvent.Size = new System.Drawing.Size(32, 23);
			this.btnLastEvent.TabIndex = 7;
			this.btnLastEvent.Text = ">>";
			this.btnLastEvent.Click += new System.EventHandler(this.btnLastEvent_Click);
			// 
			// btnNextEvent
			// 
			this.btnNextEvent.Location = new System.Drawing.Point(88, 44);
			this.btnNextEvent.Name = "btnNextEvent";
			this.btnNextEvent.Size = new System.Drawing.Size(32, 23);
			this.btnNextEvent.TabIndex = 6;
			this.btnNextEvent.Text = ">";
			this.btnNextEvent.Click += new System.EventHandler(this.btnNextEvent_Click);
			// 
			// btnPrevEvent
			// 
			this.btnPrevEvent.Location = new System.Drawing.Point(56, 44);
			this.btnPrevEvent.Name = "btnPrevEvent";
			this.btnPrevEvent.Size = new System.Drawing.Size(32, 23);
			this.btnPrevEvent.TabIndex = 5;
			this.btnPrevEvent.Text = "<";
			this.btnPrevEvent.Click += new System.EventHandler(this.btnPrevEvent_Click);
			// 
			// btnFirstEvent
			// 
			this.btnFirstEvent.Location = new System.Drawing.Point(24, 44);
			this.btnFirstEvent.Name = "btnFirstEvent";
			this.btnFirstEvent.Size = new System.Drawing.Size(32, 23);
			this.btnFirstEvent.TabIndex = 4;
			this.btnFirstEvent.Text = "<<";
			this.btnFirstEvent.Click += new System.EventHandler(this.btnFirstEvent_Click);
			// 
			// tbData
			// 
			this.tbData.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tbData.Location = new System.Drawing.Point(24, 72);
			this.tbData.Multiline = true;
			this.tbData.Name = "tbData";
			this.tbData.ReadOnly = true;
			this.tbData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.tbData.Size = new System.Drawing.Size(392, 208);
			this.tbData.TabIndex = 8;
			this.tbData.Text = "";
			// 
			// tbAction
			// 
			this.tbAction.Location = new System.Drawing.Point(368, 16);
			this.tbAction.Name = "tbAction";
			this.tbAction.Size = new System.Drawing.Size(48, 20);
			this.tbAction.TabIndex = 3;
			this.tbAction.Text = "0";
			this.tbAction.TextChanged += new System.EventHandler(this.tbAction_TextChanged);
			// 
			// tbFrame
			// 
			this.tbFrame.Location = new System.Drawing.Point(160, 16);
			this.tbFrame.Name = "tbFrame";
			this.tbFrame.Size = new System.Drawing.Size(48, 20);
			this.tbFrame.TabIndex = 1;
			this.tbFrame.Text = "0";
			this.tbFrame.TextChanged += new System.EventHandler(this.tbFrame_TextChanged);
			this.tbFrame.Leave += new System.EventHandler(this.tbFrame_Leave);
			// 
			// lbAction
			// 
			this.lbAction.Location = new System.Drawing.Point(232, 18);
			this.lbAction.Name = "lbAction";
			this.lbAction.Size = new System.Drawing.Size(128, 16);
			this.lbAction.TabIndex = 2;
			this.lbAction.Text = "Event number (0):";
			// 
			// lbFrame
			// 
			this.lbFrame.Location = new System.Drawing.Point(24, 18);
			this.lbFrame.Name = "lbFrame";
			this.lbFrame.Size = new System.Drawing.Size(128, 16);
			this.lbFrame.TabIndex = 0;
			this.lbFrame.Text = "Frame number (0):";
			// 
			// tabKeyLog
			// 
			this.tabKeyLog.Controls.Add(this.btnShowKeyLog);
			this.tabKeyLog.Controls.Add(this.btnExportKeyLog);
			this.tabKeyLog.Controls.Add(this.rbRaw);
			this.tabKeyLog.Controls.Add(this.rbSentence);
			this.tabKeyLog.Controls.Add(this.btnBrowseKeyLog);
			this.tabKeyLog.Controls.Add(this.tbOut);
			this.tabKeyLog.Controls.Add(this.lbOut);
			this.tabKeyLog.Location = new System.Drawing.Point(4, 22);
			this.tabKeyLog.Name = "tabKeyLog";
			this.tabKeyLog.Size = new System.Drawing.Size(440, 305);
			this.tabKeyLog.TabIndex = 0;
			this.tabKeyLog.Text = "KeyLog";
			// 
			// btnShowKeyLog
			// 
			this.btnShowKeyLog.Location = new System.Drawing.Point(144, 120);
			this.btnShowKeyLog.Name = "btnShowKeyLog";
			this.btnShowKeyLog.Size = new System.Drawing.Size(112, 23);
			this.btnShowKeyLog.TabIndex = 6;
			this.btnShowKeyLog.Text = "Show KeyLog";
			this.btnShowKeyLog.Click += new System.EventHandler(this.btnShowKeyLog_Click);
			// 
			// btnExportKeyLog
			// 
			this.btnExportKeyLog.Location = new System.Drawing.Point(16, 120);
			this.btnExportKeyLog.Name = "btnExportKeyLog";
			this.btnExportKeyLog.Size = new System.Drawing.Size(112, 23);
			this.btnExportKeyLog.TabIndex = 5;
			this.btnExportKeyLog.Text = "Export";
			this.btnExportKeyLog.Click += new System.EventHandler(this.btnExportKeyLog_Click);
			// 
			// rbRaw
			// 
			this.rbRaw.Location = new System.Drawing.Point(16, 80);
			this.rbRaw.Name = "rbRaw";
			this.rbRaw.TabIndex = 4;
			this.rbRaw.Text = "Raw mode";
			// 
			// rbSentence
			// 
			this.rbSentence.Checked = true;
			this.rbSentence.Location = new System.Drawing.Point(16, 56);
			this.rbSentence.Name = "rbSentence";
			this.rbSentence.TabIndex = 3;
			this.rbSentence.TabStop = true;
			this.rbSentence.Text = "Sentence mode";
			// 
			// btnBrowseKeyLog
			// 
			this.btnBrowseKeyLog.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.btnBrowseKeyLog.Location = new System.Drawing.Point(400, 16);
			this.btnBrowseKeyLog.Name = "btnBrowseKeyLog";
			this.btnBrowseKeyLog.Size = new System.Drawing.Size(24, 20);
			this.btnBrowseKeyLog.TabIndex = 2;
			this.btnBrowseKeyLog.Text = "...";
			this.btnBrowseKeyLog.Click += new System.EventHandler(this.btnBrowseKeyLog_Click);
			// 
			// tbOut
			// 
			this.tbOut.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tbOut.Location = new System.Drawing.Point(120, 16);
			this.tbOut.Name = "tbOut";
			this.tbOut.Size = new System.Drawing.Size(272, 20);
			this.tbOut.TabIndex = 1;
			this.tbOut.Text = "";
			// 
			// lbOut
			// 
			this.lbOut.Location = new System.Drawing.Point(16, 18);
			this.lbOut.Name = "lbOut";
			this.lbOut.TabIndex = 0;
			this.lbOut.Text = "Export KeyLog to:";
			// 
			// tabMouseCursor
			// 
			this.tabMouseCursor.Controls.Add(this.btnLast);
			this.tabMouseCursor.Controls.Add(this.btnNext);
			this.tabMouseCursor.Controls.Add(this.btnPrev);
			this.tabMouseCursor.Controls.Add(this.btnFirst);
			this.tabMouseCursor.Controls.Add(this.panCursor);
			this.tabMouseCursor.Controls.Add(this.tbCursor);
			this.tabMouseCursor.Controls.Add(this.tbMouseFrame);
			this.tabMouseCursor.Controls.Add(this.lbMouseFrame);
			this.tabMouseCursor.Location = new System.Drawing.Point(4, 22);
			this.tabMouseCursor.Name = "tabMouseCursor";
			this.tabMouseCursor.Size = new System.Drawing.Size(440, 305);
			this.tabMouseCursor.TabIndex = 2;
			this.tabMouseCursor.Text = "Mouse Cursor";
			// 
			// btnLast
			// 
			this.btnLast.Location = new System.Drawing.Point(120, 40);
			this.btnLast.Name = "btnLast";
			this.btnLast.Size = new System.Drawing.Size(32, 23);
			this.btnLast.TabIndex = 5;
			this.btnLast.Text = ">>";
			this.btnLast.Click += new System.EventHandler(this.btnLast_Click);
			// 
			// btnNext
			// 
			this.btnNext.Location = new System.Drawing.Point(88, 40);
			this.btnNext.Name = "btnNext";
			this.btnNext.Size = new System.Drawing.Size(32, 23);
			this.btnNext.TabIndex = 4;
			this.btnNext.Text = ">";
			this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
			// 
			// btnPrev
			// 
			this.btnPrev.Location = new System.Drawing.Point(56, 40);
			this.btnPrev.Name = "btnPrev";
			this.btnPrev.Size = new System.Drawing.Size(32, 23);
			this.btnPrev.TabIndex = 3;
			this.btnPrev.Text = "<";
			this.btnPrev.Click += new System.EventHandler(this.btnPrev_Click);
			// 
			// btnFirst
			// 
			this.btnFirst.Location = new System.Drawing.Point(24, 40);
			this.btnFirst.Name = "btnFirst";
			this.btnFirst.Size = new System.Drawing.Size(32, 23);
			this.btnFirst.TabIndex = 2;
			this.btnFirst.Text = "<<";
			this.btnFirst.Click += new System.EventHandler(this.btnFirst_Click);
			// 
			// panCursor
			// 
			this.panCursor.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
				| System.Windows.Forms.AnchorStyles.Left)
				| System.Windows.Forms.AnchorStyles.Right)));
			this.panCursor.Location = new System.Drawing.Point(24, 144);
			this.panCursor.Name = "panCursor";
			this.panCursor.Size = new System.Drawing.Size(392, 139);
			this.panCursor.TabIndex = 7;
			this.panCursor.Paint += new System.Windows.Forms.PaintEventHandler(this.panCursor_Paint);
			// 
			// tbCursor
			// 
			this.tbCursor.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tbCursor.Location = new System.Drawing.Point(24, 68);
			this.tbCursor.Multiline = true;
			this.tbCursor.Name = "tbCursor";
			this.tbCursor.ReadOnly = true;
			this.tbCursor.Size = new System.Drawing.Size(392, 67);
			this.tbCursor.TabIndex = 6;
			this.tbCursor.Text = "";
			// 
			// tbMouseFrame
			// 
			this.tbMouseFrame.Location = new System.Drawing.Point(152, 14);
			this.tbMouseFrame.Name = "tbMouseFrame";
			this.tbMouseFrame.Size = new System.Drawing.Size(48, 20);
			this.tbMouseFrame.TabIndex = 1;
			this.tbMouseFrame.Text = "";
			this.tbMouseFrame.TextChanged += new System.EventHandler(this.tbMouseFrame_TextChanged);
			// 
			// lbMouseFrame
			// 
			this.lbMouseFrame.Location = new System.Drawing.Point(24, 16);
			this.lbMouseFrame.Name = "lbMouseFrame";
			this.lbMouseFrame.Size = new System.Drawing.Size(128, 16);
			this.lbMouseFrame.TabIndex = 0;
			this.lbMouseFrame.Text = "Frame number (max 0):";
			// 
			// tabEventsExport
			// 
			this.tabEventsExport.Controls.Add(this.cbMouseShape);
			this.tabEventsExport.Controls.Add(this.cbMousePos);
			this.tabEventsExport.Controls.Add(this.btnExport);
			this.tabEventsExport.Controls.Add(this.cbMarkers);
			this.tabEventsExport.Controls.Add(this.cbKeyboard);
			this.tabEventsExport.Controls.Add(this.cbMouse);
			this.tabEventsExport.Controls.Add(this.btnBrowseEvents);
			this.tabEventsExport.Controls.Add(this.tbEventsExport);
			this.tabEventsExport.Controls.Add(this.lbEventsExport);
			this.tabEventsExport.Location = new System.Drawing.Point(4, 22);
			this.tabEventsExport.Name = "tabEventsExport";
			this.tabEventsExport.Size = new System.Drawing.Size(440, 305);
			this.tabEventsExport.TabIndex = 3;
			this.tabEventsExport.Text = "Events Export";
			// 
			// cbMouseShape
			// 
			this.cbMouseShape.Checked = true;
			this.cbMouseShape.CheckState = System.Windows.Forms.CheckState.Checked;
			this.cbMouseShape.Location = new System.Drawing.Point(304, 56);
			this.cbMouseShape.Name = "cbMouseShape";
			this.cbMouseShape.TabIndex = 5;
			this.cbMouseShape.Text = "Mouse shapes";
			// 
			// cbMousePos
			// 
			this.cbMousePos.Checked = true;
			this.cbMousePos.CheckState = System.Windows.Forms.CheckState.Checked;
			this.cbMousePos.Location = new System.Drawing.Point(152, 56);
			this.cbMousePos.Name = "cbMousePos";
			this.cbMousePos.Size = new System.Drawing.Size(120, 24);
			this.cbMousePos.TabIndex = 4;
			this.cbMousePos.Text = "Mouse positions";
			// 
			// btnExport
			// 
			this.btnExport.Location = new System.Drawing.Point(24, 136);
			this.btnExport.Name = "btnExport";
			this.btnExport.Size = new System.Drawing.Size(112, 23);
			this.btnExport.TabIndex = 8;
			this.btnExport.Text = "Export";
			this.btnExport.Click += new System.EventHandler(this.btnExport_Click);
			// 
			// cbMarkers
			// 
			this.cbMarkers.Checked = true;
			this.cbMarkers.CheckState = System.Windows.Forms.CheckState.Checked;
			this.cbMarkers.Location = new System.Drawing.Point(152, 96);
			this.cbMarkers.Name = "cbMarkers";
			this.cbMarkers.TabIndex = 7;
			this.cbMarkers.Text = "Marker Events";
			// 
			// cbKeyboard
			// 
			this.cbKeyboard.Checked = true;
			this.cbKeyboard.CheckState = System.Windows.Forms.CheckState.Checked;
			this.cbKeyboard.Location = new System.Drawing.Point(24, 96);
			this.cbKeyboard.Name = "cbKeyboard";
			this.cbKeyboard.Size = new System.Drawing.Size(128, 24);
			this.cbKeyboard.TabIndex = 6;
			this.cbKeyboard.Text = "Keyboard Events";
			// 
			// cbMouse
			// 
			this.cbMouse.Checked = true;
			this.cbMouse.CheckState = System.Windows.Forms.CheckState.Checked;
			this.cbMouse.Location = new System.Drawing.Point(24, 56);
			this.cbMouse.Name = "cbMouse";
			this.cbMouse.TabIndex = 3;
			this.cbMouse.Text = "Mouse Events";
			// 
			// btnBrowseEvents
			// 
			this.btnBrowseEvents.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.btnBrowseEvents.Location = new System.Drawing.Point(400, 16);
			this.btnBrowseEvents.Name = "btnBrowseEvents";
			this.btnBrowseEvents.Size = new System.Drawing.Size(24, 20);
			this.btnBrowseEvents.TabIndex = 2;
			this.btnBrowseEvents.Text = "...";
			this.btnBrowseEvents.Click += new System.EventHandler(this.btnBrowseEvents_Click);
			// 
			// tbEventsExport
			// 
			this.tbEventsExport.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tbEventsExport.Location = new System.Drawing.Point(120, 16);
			this.tbEventsExport.Name = "tbEventsExport";
			this.tbEventsExport.Size = new System.Drawing.Size(272, 20);
			this.tbEventsExport.TabIndex = 1;
			this.tbEventsExport.Text = "";
			// 
			// lbEventsExport
			// 
			this.lbEventsExport.Location = new System.Drawing.Point(16, 18);
			this.lbEventsExport.Name = "lbEventsExport";
			this.lbEventsExport.TabIndex = 0;
			this.lbEventsExport.Text = "Export KeyLog to:";
			// 
			// btnOpen
			// 
			this.btnOpen.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right));
			this.btnOpen.Location = new System.Drawing.Point(432, 6);
			this.btnOpen.Name = "btnOpen";
			this.btnOpen.Size = new System.Drawing.Size(24, 20);
			this.btnOpen.TabIndex = 0;
			this.btnOpen.Text = "...";
			this.btnOpen.Click += new System.EventHandler(this.btnOpen_Click);
			// 
			// tbFBRFile
			// 
			this.tbFBRFile.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.tbFBRFile.Location = new System.Drawing.Point(96, 6);
			this.tbFBRFile.Name = "tbFBRFile";
			this.tbFBRFile.Size = new System.Drawing.Size(328, 20);
			this.tbFBRFile.TabIndex = 7;
			this.tbFBRFile.Text = "";
			// 
			// lbFBRFile
			// 
			this.lbFBRFile.Location = new System.Drawing.Point(16, 8);
			this.lbFBRFile.Name = "lbFBRFile";
			this.lbFBRFile.Size = new System.Drawing.Size(80, 23);
			this.lbFBRFile.TabIndex = 6;
			this.lbFBRFile.Text = "FBR filename:";
			// 
			// btnLoad
			// 
			this.btnLoad.Location = new System.Drawing.Point(8, 40);
			this.btnLoad.Name = "btnLoad";
			this.btnLoad.Size = new System.Drawing.Size(96, 23);
			this.btnLoad.TabIndex = 1;
			this.btnLoad.Text = "Load Movie";
			this.btnLoad.Click += new System.EventHandler(this.btnLoad_Click);
			// 
			// btnUnload
			// 
			this.btnUnload.Location = new System.Drawing.Point(120, 40);
			this.btnUnload.Name = "btnUnload";
			this.btnUnload.Size = new System.Drawing.Size(96, 23);
			this.btnUnload.TabIndex = 2;
			this.btnUnload.Text = "Unload Movie";
			this.btnUnload.Click += new System.EventHandler(this.btnUnload_Click);
			// 
			// btnAbout
			// 
			this.btnAbout.Anchor = ((System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right));
			this.btnAbout.Location = new System.Drawing.Point(293, 416);
			this.btnAbout.Name = "btnAbout";
			this.btnAbout.TabIndex = 4;
			this.btnAbout.Text = "About...";
			this.btnAbout.Click += new System.EventHandler(this.btnAbout_Click);
			// 
			// MainForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(464, 446);
			this.Controls.Add(this.btnAbout);
			this.Controls.Add(this.btnUnload);
			this.Controls.Add(this.btnLoad);
			this.Controls.Add(this.btnOpen);
			this.Controls.Add(this.tbFBRFile);
			this.Controls.Add(this.lbFBRFile);
			this.Controls.Add(this.tabControl);
			this.Controls.Add(this.btnClose);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "MainForm";
			this.Text = "BB FlashBack SDK - C# Visual Studio 2003 KeyLogExport Sample";
			this.Load += new System.EventHandler(this.MainForm_Load);
			this.tabControl.ResumeLayout(false);
			this.tabEventsBrowser.ResumeLayout(false);
			this.tabKeyLog.ResumeLayout(false);
			this.tabMouseCursor.ResumeLayout(false);
			this.tabEventsExport.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Runs the message loop until the main form closes; the STAThread attribute gives the
			// file dialogs the single-threaded apartment they need.
			Application.Run(new MainForm());
		}

		private void btnClose_Click(object sender, System.EventArgs e)
		{
			Close();
		}

		private void btnBrowseKeyLog_Click(object sender, System.EventArgs e)
		{	
			// The dialog opens on the current output path.
			this.dlgSaveFile.FileName = this.tbOut.Text;

			// Cancelling leaves the current path in tbOut untouched.
			if (this.dlgSaveFile.ShowDialog() == DialogResult.OK)
			{
				this.tbOut.Text = this.dlgSaveFile.FileName;
			}
		}

		private void btnExportKeyLog_Click(object sender, System.EventArgs e)
		{
			// Only emptiness is checked; whether the folder exists or can be written is left to
			// ExportKeyLog, which reports through bSuccess.
			if (this.tbOut.Text.Length == 0)
			{
				MessageBox.Show("Please select an output file.", "Warning");
				return;
			}

			// 0 selects sentence mode and 1 selects raw mode.
			int fmt = 0;
			if (this.rbRaw.Checked)
			{
				fmt = 1;
			}

			bool bSuccess;

			// fbEditor is not tested here; the button sits on a tab that UpdateState keeps
			// disabled while no movie is loaded.
			fbEditor.ExportKeyLog(this.tbOut.Text, fmt, out bSuccess);

			if (bSuccess)
				MessageBox.Show("A KeyLog has been exported.", "Success");
			else
				MessageBox.Show("A KeyLog has not been exported.", "Failure");
		}

		private void btnShowKeyLog_Click(object sender, System.EventArgs e)
		{
			fbEditor.DisplayKeyLogDialog();
		}

		/// <summary>
		/// Parses the frame and event indexes from their boxes, asks fbFrames for the frame's event
		/// count and the event's raw bytes, and writes the decoded header plus a byte dump into
		/// tbData. Bad input and SDK errors end in the catch below as a message box.
		/// </summary>
		private void GetEvent()
		{
			if (fbEditor == null)
			{
				MessageBox.Show("Pres 'Load Movie' button first.", "Warning");
				return;
			}

			try
			{
				// Cleared first so that every early return below leaves the details area empty
				// rather than showing the previous event.
				tbData.Text = "";

				int frame   = int.Parse(tbFrame.Text);
				int nAction = int.Parse(tbAction.Text);

				// A frame past the last one leaves the event text empty.
				if (frame >= fbFrames.Count)
				{
					return;
				}

				int nFrameActions = 0;
				fbFrames.GetFrameActionsCount(frame, out nFrameActions);

				// For a frame with 3 events this reads "0 - 2".
				lbAction.Text = "Event number (0 - " + (nFrameActions - 1).ToString() + "):";

				// An index at or past the frame's count shows nothing; for a frame with 3 events,
				// index 3 returns here. For a frame with no events, every index returns here.
				if (nAction >= nFrameActions)
				{
					return;
				}

				int iActionSize = 0;
				// The buffer is passed by ref, so the bytes read below are whatever array the call
				// leaves in pActionData. Only the first iActionSize bytes are shown.
				object pActionData = new byte[256];

				int iActionType = 0;
				fbFrames.GetFrameAction(frame, nAction, ref pActionData, out iActionSize, out iActionType);

				// An event of size 0 shows no details.
				if (iActionSize > 0) // Normal event
				{
					// The first 12 bytes hold three little-endian 32-bit values: size, id and
					// time. For example, bytes 10 00 00 00 give a size of 16.
					int size = ((byte[])pActionData)[0] | (((byte[])pActionData)[1] << 8) | (((byte[])pActionData)[2] << 16) | (((byte[])pActionData)[3] << 24);
					int id = ((byte[])pActionData)[4] | (((byte[])pActionData)[5] << 8) | (((byte[])pActionData)[6] << 16) | (((byte[])pActionData)[7] << 24);
					int time = ((byte[])pActionData)[8] | (((byte[])pActionData)[9] << 8) | (((byte[])pActionData)[10] << 16) | (((byte[])pActionData)[11] << 24);

					tbData.Text = "Event ID: " + id + "\r\nEvent size: " + size + " bytes\r\nEvent time: " + time + " ms\r\nEventdata:\r\n";

					// The dump is in decimal and starts with the 12 header bytes decoded above.
					for (int i=0; i<iActionSize; i++)
					{
						tbData.Text = tbData.Text + ((byte[])pActionData)[i] + " ";
					}
				}
			}
			catch (Exception ex)
			{
				// A non-numeric or empty index box makes int.Parse throw, which lands here.
				MessageBox.Show(ex.Message);
			}
		}

		/// <summary>
		/// When focus leaves the frame box, the event-range label is recomputed for the typed
		/// frame, with parse and SDK errors shown as a message.
		/// </summary>
		private void tbFrame_Leave(object sender, System.EventArgs e)
		{	
			if (fbEditor != null)
			{
				try
				{
					int nFrameActions = 0;
					fbFrames.GetFrameActionsCount(int.Parse(tbFrame.Text), out nFrameActions);
					lbAction.Text = "Event number (max " + (nFrameActions - 1).ToString() + "):";
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.Message);
				}
			}
		}

		private void tbFrame_TextChanged(object sender, System.EventArgs e)
		{	
			if (fbEditor != null)
			{
				try
				{
					int nFrameActions = 0;
					fbFrames.GetFrameActionsCount(int.Parse(tbFrame.Text), out nFrameActions);
					lbAction.Text = "Event number (0 - " + (nFrameActions - 1).ToString() + "):";

					// A frame change always starts on that frame's first event.
					tbAction.Text = "0";

					GetEvent();
					UpdateState();
				}
				catch (Exception ex)
				{
					MessageBox.Show(ex.Message);
				}
			}

		}

		/// <summary>
		/// Reads the frame from tbMouseFrame, queries the cursor's position, hot spot and size, and
		/// lists them in tbCursor. It then renders the cursor into mousebmp through a device
		/// context and repaints panCursor, whose Paint handler copies the bitmap to the screen.
		/// </summary>
		private void GetCursor()
		{
			// Returns without a message, so an edit to tbMouseFrame with no movie loaded does
			// nothing.
			if (fbEditor == null) return;

			tbCursor.Text = "";

			try
			{
				// An empty or non-numeric frame box throws here and is reported by the catch at
				// the end.
				int frame   = int.Parse(tbMouseFrame.Text);

				// Position

				int mx;
				int my;

				fbFrames.GetCursorPosition(frame, out mx, out my);

				// HotSpot

				int hsx;
				int hsy;

				fbFrames.GetCursorHotSpot(frame, out hsx, out hsy);

				// Size

				int sx;
				int sy;

				fbFrames.GetCursorSize(frame, out sx, out sy);

				tbCursor.Text = "Position: " + mx + " x " + my + "\r\n";
				tbCursor.Text = tbCursor.Text + "HotSpot: " + hsx + " x " + hsy + "\r\n";
				tbCursor.Text = tbCursor.Text + "Size: " + sx + " x " + sy + "\r\n";

				// Draw

				Graphics canvas = Graphics.FromImage(mousebmp);

				// The bitmap is whitened first so the previous frame's cursor does not remain
				// under the new one.
				canvas.FillRectangle(Brushes.White, 0, 0, mousebmp.Width, mousebmp.Height);

				// While the HDC is held, no GDI+ drawing may be done on canvas. ReleaseHdc must
				// run before the bitmap is used again.
				IntPtr hdc = canvas.GetHdc();

				// The cursor is drawn at offset 30,30 inside the 100x100 bitmap.
				try
				{
					// The finally releases the HDC even when DrawCursor throws, before the outer
					// catch reports the error.
					fbFrames.DrawCursor(frame, 30, 30, hdc.ToInt32());
				}
				finally
				{
					canvas.ReleaseHdc(hdc);
				}
				
				// Disposing frees the GDI+ object. The Refresh that follows repaints synchronously
				// through panCursor_Paint, so the new bitmap appears at once.
				canvas.Dispose();
				canvas = null;

				// Repaint

				panCursor.Refresh();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message);
			}		
		}

		private void tbMouseFrame_TextChanged(object sender, System.EventArgs e)
		{
			// Every edit of the frame box redraws the cursor view, including each value set by the
			// navigation buttons.
			GetCursor();
		}

		private void btnBrowseEvents_Click(object sender, System.EventArgs e)
		{
			// dlgSaveFile is shared with the KeyLog tab; FileName is reloaded from this tab's box
			// each time, so the other tab's path is not offered here.
			this.dlgSaveFile.FileName = this.tbEventsExport.Text;

			if (this.dlgSaveFile.ShowDialog() == DialogResult.OK)
			{
				this.tbEventsExport.Text = this.dlgSaveFile.FileName;
			}
		}

		private void btnExport_Click(object sender, System.EventArgs e)
		{
			if (this.tbEventsExport.Text.Length == 0)
			{
				MessageBox.Show("Please select an output file.", "Warning");
				return;
			}

			bool bSuccess = false;

			// Bitmask
			int filter = 0;

			// The filter is a bitmask, one bit per checkbox. All five checked gives 0x1F (31), and
			// Mouse plus Keyboard gives 0x09.
			if (cbMouse.Checked)
				filter |= 0x01;

			if (cbMousePos.Checked)
				filter |= 0x02;

			if (cbMouseShape.Checked)
				filter |= 0x04;

			if (cbKeyboard.Checked)
				filter |= 0x08;

			if (cbMarkers.Checked)
				filter |= 0x10;
			
			try {
				// Every frame, from 0 to Count - 1, is exported. An exception leaves bSuccess
				// false, so it is reported as a failure.
				fbEditor.ExportEvents(this.tbEventsExport.Text, 0, fbEditor.GetFrames().Count - 1, filter, out bSuccess);
			}
			catch (Exception) {}

			if (bSuccess)
				MessageBox.Show("Events have been exported.", "Success");
			else
				MessageBox.Show("Events have not been exported.", "Failure");
		}

		private void btnLoad_Click(object sender, System.EventArgs e)
		{
			// An empty path also fails this check.
			if (!System.IO.File.Exists(this.tbFBRFile.Text))
			{
				MessageBox.Show("Please select an FBR file.", "Warning");
				return;
			}

			// A new editor is created on each load. Load is disabled while an editor exists, so an
			// earlier one must be released through Unload first.
			fbEditor = new MidaRa.FBEditorClass();
			fbEditor.SetRuntimeLicence("YOUR_RUNTIME_LICENCE_KEY");
			// Load returns null when the file cannot be opened, which is tested next.
			fbMovie = fbEditor.Load(this.tbFBRFile.Text);

			// A failed load drops the editor so UpdateState disables the tabs again.
			if (fbMovie == null)
			{
				MessageBox.Show("The file couldn't be loaded.", "Warning");
				fbEditor = null;
				UpdateState();
				return;
			}

			// fbFrames must be assigned before the text boxes are set below, because their
			// TextChanged handlers read it.
			fbFrames = fbEditor.GetFrames();

			// For a movie of 120 frames this reads "Frame number (0 - 119):".
			lbFrame.Text = "Frame number (0 - " + (fbFrames.Count - 1) + "):";
			// Each of these assignments fires a TextChanged handler, which reloads the event or
			// cursor view.
			tbFrame.Text = "0";
			tbAction.Text = "0";

			lbMouseFrame.Text = "Frame number (0 - " + (fbFrames.Count - 1) + "):";
			tbMouseFrame.Text = "0";

			// These explicit calls refresh both views regardless of which TextChanged handlers ran
			// during the assignments above.
			GetEvent();
			GetCursor();
			UpdateState();
		}

		private void btnOpen_Click(object sender, System.EventArgs e)
		{
			this.dlgOpenFile.FileName = this.tbFBRFile.Text;

			if (this.dlgOpenFile.ShowDialog() == DialogResult.OK)
			{
				this.tbFBRFile.Text = this.dlgOpenFile.FileName;
			}

			// Choosing a file does not change the loaded state; this only re-applies the current
			// enablement.
			UpdateState();
		}

		/// <summary>
		/// The tabs stay disabled until a movie is loaded, so their handlers only run with fbFrames
		/// set.
		/// </summary>
		private void UpdateState()
		{
			if (fbEditor == null)
			{
				tabControl.Enabled = false;
				btnUnload.Enabled = false;
				btnLoad.Enabled = true;
				return;
			}

			tabControl.Enabled = true;		
			btnUnload.Enabled = true;
			btnLoad.Enabled = false;
		}

		private void btnUnload_Click(object sender, System.EventArgs e)
		{
			// The movie is closed before the editor frees its resources. All fields are then
			// cleared so the fbEditor null checks stop the handlers.
			fbFrames = null;
			// fbMovie is non-null here because Unload is only enabled after a load returned a
			// movie.
			fbMovie.Close();
			fbEditor.FreeResources();
			fbMovie = null;
			fbEditor = null;
			UpdateState();
		}

		private void tbAction_TextChanged(object sender, System.EventArgs e)
		{
			// Any typed event index is shown at once, through the same range checks as the
			// navigation buttons.
			GetEvent();
			UpdateState();
		}

		private void btnFirstEvent_Click(object sender, System.EventArgs e)
		{
			// Frame is written before event so the frame handler's reset to "0" is not left
			// overriding the event.
			tbFrame.Text = "0";
			tbAction.Text = "0";
			GetEvent();
			UpdateState();
		}

		private void btnLastEvent_Click(object sender, System.EventArgs e)
		{
			// Count - 1 is the last frame; for 120 frames that is 119.
			int nframe = fbFrames.Count - 1;
				
			int nFrameActions = 0;
			fbFrames.GetFrameActionsCount(nframe, out nFrameActions);

			tbFrame.Text  = nframe.ToString();
			// Math.Max keeps the index at 0 when the last frame has no events, instead of writing
			// "-1".
			tbAction.Text = Math.Max(nFrameActions - 1, 0).ToString();

			GetEvent();
			UpdateState();
		}

		private void btnPrevEvent_Click(object sender, System.EventArgs e)
		{
			// Unlike the handlers that catch errors, a non-numeric box here throws out of the
			// click handler.
			int nframe  = int.Parse(tbFrame.Text);
			int naction = int.Parse(tbAction.Text);

			if (nframe >= fbFrames.Count)
			{
				return;
			}

			int nFrameActions = 0;
			fbFrames.GetFrameActionsCount(nframe, out nFrameActions);

			// An empty frame steps back to the last event of the previous frame, one frame at a
			// time.
			if (nFrameActions == 0 && nframe > 0)
			{
				// Only one frame is stepped. If that frame is also empty, the view lands on its
				// event 0, which shows nothing, and another click continues backward.
				nframe -= 1;

				fbFrames.GetFrameActionsCount(nframe, out nFrameActions);
				naction = Math.Max(nFrameActions - 1, 0);
			}
			else if (naction >= nFrameActions)
			{
				// An index beyond the frame's events, for example typed by hand, leaves the
				// position unchanged.
				return;
			}			
			else if (naction == 0 && nframe == 0)
			{
				// Frame 0, event 0 is the first event of the movie, so there is nothing earlier.
				return;
			}
			else if (naction == 0)
			{
				// Crossing back a frame lands on its last event. From frame 5 event 0, with frame
				// 4 holding 3 events, the result is frame 4 event 2.
				nframe -= 1;

				fbFrames.GetFrameActionsCount(nframe, out nFrameActions);
				naction = Math.Max(nFrameActions - 1, 0);
			}
			else
			{
				naction -= 1;
			}

			// The frame must be set before the event, because tbFrame_TextChanged resets tbAction
			// to "0". Written the other way round, the event index would always end up as 0.
			tbFrame.Text  = nframe.ToString();
			tbAction.Text = naction.ToString();
	

			GetEvent();
			UpdateState();
		}

		private void btnNextEvent_Click(object sender, System.EventArgs e)
		{
			int nframe  = int.Parse(tbFrame.Text);
			int naction = int.Parse(tbAction.Text); 

			if (nframe >= fbFrames.Count)
			{
				return;
			}

			int nFrameActions = 0;
			fbFrames.GetFrameActionsCount(nframe, out nFrameActions);

			// An empty frame advances to event 0 of the next frame, unless it is already the last
			// frame.
			if (nFrameActions == 0 && nframe < (fbFrames.Count - 1))
			{
				// Only one frame is stepped, so a run of empty frames takes one click each.
				nframe += 1;

				fbFrames.GetFrameActionsCount(nframe, out nFrameActions);
				naction = 0;
			}
			else if (naction >= nFrameActions)
			{
				return;
			}			
			else if (naction == (nFrameActions - 1) && nframe == (fbFrames.Count - 1))
			{
				// The last event of the last frame is the end of the movie.
				return;
			}
			else if (naction == (nFrameActions - 1))
			{
				// Crossing forward a frame lands on event 0. From frame 5 event 2 of 3 events, the
				// result is frame 6 event 0.
				nframe += 1;

				fbFrames.GetFrameActionsCount(nframe, out nFrameActions);
				naction = 0;
			}
			else
			{
				naction += 1;
			}
							
			// The frame is written before the event for the same reason as in btnPrevEvent_Click,
			// since the frame handler resets tbAction to "0".
			tbFrame.Text  = nframe.ToString();
			tbAction.Text = naction.ToString();
	

			GetEvent();
			UpdateState();
		}

		private void panCursor_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// The whole panel is whitened, so any area beyond the 100x100 bitmap stays blank.
			Graphics g = e.Graphics;
			g.FillRectangle(Brushes.White, 0, 0, panCursor.Width, panCursor.Height);
			// The bitmap is drawn at the panel's origin, so the cursor, drawn at 30,30 in the
			// bitmap, appears 30 pixels in from the panel's top-left corner.
			g.DrawImage(mousebmp, 0, 0);
			g = null;
		}

		private void btnLast_Click(object sender, System.EventArgs e)
		{
			// Setting the text already redraws through tbMouseFrame_TextChanged; the call below
			// redraws once more.
			tbMouseFrame.Text = (fbFrames.Count - 1).ToString();
			GetCursor();
			UpdateState();
		}

		private void btnFirst_Click(object sender, System.EventArgs e)
		{
			tbMouseFrame.Text = "0";
			GetCursor();
			UpdateState();
		}

		private void btnPrev_Click(object sender, System.EventArgs e)
		{
			try
			{
				int frame = int.Parse(tbMouseFrame.Text);

				// Frame 0 is the lower bound, so Prev does nothing there.
				if (frame == 0) return;

				frame--;

				// The TextChanged handler redraws as well when the text changes.
				tbMouseFrame.Text = "" + frame;
				GetCursor();
				UpdateState();

			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message);
			}		
		}

		private void btnNext_Click(object sender, System.EventArgs e)
		{
			try
			{
				int frame = int.Parse(tbMouseFrame.Text);

				// The last frame is Count - 1, so Next stops there.
				if (frame == (fbFrames.Count - 1)) return;

				frame++;

				// A frame typed beyond the last one is not caught by the check above; it is simply
				// incremented.
				tbMouseFrame.Text = "" + frame;
				GetCursor();
				UpdateState();
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message);
			}
		}

		private void MainForm_Load(object sender, System.EventArgs e)
		{
			// Prevent shrinking below the initial size
			this.MinimumSize = this.Size;

			// Change the default directory to SDK Samples Movies folder
			dlgOpenFile.InitialDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath) + "\\..\\..\\..\\..\\Movies\\";
		}

		private void btnAbout_Click(object sender, System.EventArgs e)
		{
			// The dialog is shown modally, so this handler blocks until the dialog is closed
			// through OK or the window's close box.
			AboutForm aboutDlg = new AboutForm();
		
			aboutDlg.ShowDialog();
		}
	}
}
