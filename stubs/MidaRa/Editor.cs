// Stand-in for the SDK's editor engine (FBEditorClass of MidaRa): licence, Load, the key log and
// event exports, and the events (raised through stubs/Shared/ConnectionPoints.cs) that the other
// stand-in files raise with Raise(...).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices.ComTypes;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;
using Stubs;

namespace MidaRa
{
	public partial class FBEditorClass : FBEditor, IConnectionPointContainer
	{
		/// <summary>For tests alone: the licence type GetLicenceInfo grants; null refuses.</summary>
		internal static int? TestLicenceType;

		private readonly ConnectionPoints points = new ConnectionPoints(typeof(IFBEditorEvents));
		private readonly IFBEditorEvents_EventProvider provider;
		private string runtimeLicence;
		/// <summary>The movie loaded into the editor, or null.</summary>
		internal FBMovieClass Movie;

		public FBEditorClass()
		{
			provider = new IFBEditorEvents_EventProvider(this);
		}

		/// <summary>Raises an event on every handler, e.g. Raise(s => s.PlayEvent(current, count)).</summary>
		internal void Raise(Action<IFBEditorEvents> raise)
		{
			points.Raise(raise);
		}

		void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { points.FindConnectionPoint(ref riid, out ppCP); }
		void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { points.EnumConnectionPoints(out ppEnum); }

		public event IFBEditorEvents_SetProgressorCaptionEventHandler SetProgressorCaption { add { provider.add_SetProgressorCaption(value); } remove { provider.remove_SetProgressorCaption(value); } }
		public event IFBEditorEvents_GetProgressorCaptionEventHandler GetProgressorCaption { add { provider.add_GetProgressorCaption(value); } remove { provider.remove_GetProgressorCaption(value); } }
		public event IFBEditorEvents_ProgressorEventEventHandler ProgressorEvent { add { provider.add_ProgressorEvent(value); } remove { provider.remove_ProgressorEvent(value); } }
		public event IFBEditorEvents_ShowMessageEventHandler ShowMessage { add { provider.add_ShowMessage(value); } remove { provider.remove_ShowMessage(value); } }
		public event IFBEditorEvents_PlayEventEventHandler PlayEvent { add { provider.add_PlayEvent(value); } remove { provider.remove_PlayEvent(value); } }
		public event IFBEditorEvents_PauseEventEventHandler PauseEvent { add { provider.add_PauseEvent(value); } remove { provider.remove_PauseEvent(value); } }
		public event IFBEditorEvents_OnClickEventHandler OnClick { add { provider.add_OnClick(value); } remove { provider.remove_OnClick(value); } }
		public event IFBEditorEvents_OnMouseDownEventHandler OnMouseDown { add { provider.add_OnMouseDown(value); } remove { provider.remove_OnMouseDown(value); } }
		public event IFBEditorEvents_OnMouseMoveEventHandler OnMouseMove { add { provider.add_OnMouseMove(value); } remove { provider.remove_OnMouseMove(value); } }
		public event IFBEditorEvents_OnMouseUpEventHandler OnMouseUp { add { provider.add_OnMouseUp(value); } remove { provider.remove_OnMouseUp(value); } }
		public event IFBEditorEvents_ShowDialogEventHandler ShowDialog { add { provider.add_ShowDialog(value); } remove { provider.remove_ShowDialog(value); } }
		public event IFBEditorEvents_OnStopEventHandler OnStop { add { provider.add_OnStop(value); } remove { provider.remove_OnStop(value); } }
		public event IFBEditorEvents_ProgressorEventExEventHandler ProgressorEventEx { add { provider.add_ProgressorEventEx(value); } remove { provider.remove_ProgressorEventEx(value); } }

		/// <summary>The key is kept; it grants no licence here.</summary>
		public void SetRuntimeLicence(string licence)
		{
			runtimeLicence = licence;
		}

		public void GetRuntimeLicence(out string licence)
		{
			licence = runtimeLicence;
		}

		/// <summary>
		/// In this stub the answer comes only from TestLicenceType, never from the key passed to
		/// SetRuntimeLicence, whereas the real editor reports the licence that key grants.
		/// </summary>
		public bool GetLicenceInfo(out int type)
		{
			type = TestLicenceType ?? 0;
			return TestLicenceType.HasValue;
		}

		/// <summary>Loads a movie into the editor; null for a file it can't read.</summary>
		public FBMovie Load(string filenameParameter)
		{
			try
			{
				Movie = new FBMovieClass(this, MovieFile.Load(filenameParameter), filenameParameter);
			}
			catch (Exception)
			{
				return null;
			}
			return Movie;
		}

		public FBFrames GetFrames()
		{
			return new FBFramesClass(this);
		}

		public void FreeResources()
		{
			Movie = null;
		}

		/// <summary>The loaded movie's keyboard actions with their frames.</summary>
		private IEnumerable<KeyValuePair<int, MovieFile.MovieAction>> KeyActions()
		{
			return (Movie == null ? new List<MovieFile.Frame>() : Movie.File.Frames)
				.SelectMany((f, i) => f.Actions.Where(a => a.Id == FrameActions.Keyboard).Select(a => new KeyValuePair<int, MovieFile.MovieAction>(i, a)));
		}

		/// <summary>Raw key log: one line a key, with its frame and time.</summary>
		private string KeyLines()
		{
			return string.Concat(KeyActions().Select(k => string.Format("frame {0}, {1} ms: {2}\r\n", k.Key, k.Value.Time, (Keys)BitConverter.ToInt32(k.Value.Data, 0))));
		}

		/// <summary>The text the keys typed: Enter ends a sentence's line, Backspace takes back a character.</summary>
		private string KeySentences()
		{
			var text = new StringBuilder();
			foreach (var k in KeyActions())
			{
				char c = (char)BitConverter.ToInt32(k.Value.Data, 4);
				if (c == '\b' && text.Length > 0)
					text.Length--;
				else if (c == '\r')
					text.Append("\r\n");
				else if (c >= ' ')
					text.Append(c);
			}
			return text.ToString();
		}

		/// <summary>Writes the key log as sentences (mode 0) or raw (mode 1).</summary>
		public void ExportKeyLog(string filenameParameter, int mode, out bool MethodResult)
		{
			MethodResult = false;
			if (Movie == null || mode < 0 || mode > 1)
				return;
			try
			{
				File.WriteAllText(filenameParameter, mode == 0 ? KeySentences() : KeyLines());
				MethodResult = true;
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException || e is NotSupportedException)
			{
			}
		}

		public void DisplayKeyLogDialog()
		{
			using (var form = new Form { Text = "Key log", ClientSize = new Size(400, 300), StartPosition = FormStartPosition.CenterParent })
			{
				form.Controls.Add(new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill, Text = KeyLines() });
				form.Controls.Add(new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom });
				form.ShowDialog();
			}
		}

		/// <summary>Writes, as XML, the actions of frames startframe..endframe whose kind is in the
		/// events mask (FrameActions.FilterBit) and, for bit 0x10, the markers on those frames.</summary>
		public void ExportEvents(string filenameParameter, int startframe, int endframe, int events, out bool MethodResult)
		{
			MethodResult = false;
			if (Movie == null || startframe < 0 || startframe > endframe || endframe >= Movie.File.Frames.Count)
				return;
			List<Dictionary<string, string>> markers;
			Movie.File.Objects.TryGetValue("markers", out markers);
			var list = new XElement("events");
			for (int i = startframe; i <= endframe; i++)
			{
				foreach (MovieFile.MovieAction a in Movie.File.Frames[i].Actions.Where(a => (FrameActions.FilterBit(a.Id) & events) != 0))
					list.Add(new XElement("event", new XAttribute("frame", i), new XAttribute("kind", FrameActions.Names[a.Id - 1]), new XAttribute("time", a.Time),
						new XAttribute("data", BitConverter.ToString(a.Data).Replace("-", ""))));
				if ((events & FrameActions.MarkersBit) != 0 && markers != null)
					foreach (var m in markers.Where(m => m.ContainsKey("frame") && m["frame"] == i.ToString()))
						list.Add(new XElement("marker", new XAttribute("frame", i), new XAttribute("name", m.ContainsKey("name") ? m["name"] : "")));
			}
			try
			{
				list.Save(filenameParameter);
				MethodResult = true;
			}
			catch (Exception e) when (e is IOException || e is UnauthorizedAccessException || e is ArgumentException || e is NotSupportedException)
			{
			}
		}

		// IFBEditor members no sample calls: the stand-in has none of them.
		void IFBEditor.Test() => throw new NotSupportedException();
		IntPtr IFBEditor.GetObjectPointer() => IntPtr.Zero;
		bool IFBEditor.CreateMovie(string filenameParam, FBCreateMovieParams createParams) => throw new NotSupportedException();
		int IFBEditor.GetMovieVersion(string filenameParameter, out bool oldformat) => throw new NotSupportedException();
		int IFBEditor.AppendMovie(string filenameParameter) => throw new NotSupportedException();
		int IFBEditor.GetMovieLengthFromFile(string Filename) => throw new NotSupportedException();
		void IFBEditor.StartBatchOperations() => throw new NotSupportedException();
		void IFBEditor.EndBatchOperations() => throw new NotSupportedException();
		bool IFBEditor.GetRealTimeZone(out int rtzone_result, out int rtdaylight_result) => throw new NotSupportedException();
		bool IFBEditor.ConvertQuickTimeToiPod(string filenameinParam, string filenameoutParam) => throw new NotSupportedException();
	}
}
