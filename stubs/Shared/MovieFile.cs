// The stand-ins' own movie file (.fbr): a zip archive of plain-text entries and PNG frame images,
// read and written here for every stand-in that touches movies. Layout (see README):
//   movie.txt    "width W", "height H", "fps F" lines (and "format NAME" once saved in a named format)
//   frames.txt   per frame a line "frame X Y" (cursor position), then its actions as lines
//                "action ID TIME HEXDATA"
//   frameN.png   optional image of frame N (from 0)
//   KIND.txt     any other text entry: one object a line (markers, textboxes, images, sounds,
//                zoompans ...), fields "key=value" separated by tabs (\t, \n, \\ escaped)
//   other files  kept as they are (image and sound data the objects name)
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;

namespace Stubs
{
	internal sealed class MovieFile
	{
		public int Width = 640;
		public int Height = 480;
		public int FramesPerSec = 10;
		/// <summary>The file format the movie was last saved in, or null.</summary>
		public string Format;
		public List<Frame> Frames = new List<Frame>();
		/// <summary>Objects by kind (the entry's name without ".txt"), each a set of fields.</summary>
		public Dictionary<string, List<Dictionary<string, string>>> Objects = new Dictionary<string, List<Dictionary<string, string>>>();
		/// <summary>Every other entry, by name.</summary>
		public SortedDictionary<string, byte[]> Files = new SortedDictionary<string, byte[]>();

		internal sealed class Frame
		{
			public int CursorX, CursorY;
			public List<MovieAction> Actions = new List<MovieAction>();
			public byte[] Image;
		}

		internal sealed class MovieAction
		{
			public int Id, Time;
			public byte[] Data = new byte[0];

			/// <summary>size, id and time as little-endian 32-bit values, then the data.</summary>
			public byte[] ToBytes()
			{
				var bytes = new byte[12 + Data.Length];
				BitConverter.GetBytes(bytes.Length).CopyTo(bytes, 0);
				BitConverter.GetBytes(Id).CopyTo(bytes, 4);
				BitConverter.GetBytes(Time).CopyTo(bytes, 8);
				Data.CopyTo(bytes, 12);
				return bytes;
			}
		}

		public List<Dictionary<string, string>> GetObjects(string kind)
		{
			List<Dictionary<string, string>> list;
			if (!Objects.TryGetValue(kind, out list))
				Objects[kind] = list = new List<Dictionary<string, string>>();
			return list;
		}

		public static List<KeyValuePair<string, byte[]>> ReadEntries(string path)
		{
			var entries = new List<KeyValuePair<string, byte[]>>();
			using (var zip = ZipFile.OpenRead(path))
				foreach (var entry in zip.Entries)
					using (var s = entry.Open())
					using (var m = new MemoryStream())
					{
						s.CopyTo(m);
						entries.Add(new KeyValuePair<string, byte[]>(entry.FullName, m.ToArray()));
					}
			return entries;
		}

		public static void WriteEntries(string path, IEnumerable<KeyValuePair<string, byte[]>> entries)
		{
			string temp = path + ".tmp";
			using (var zip = ZipFile.Open(temp, ZipArchiveMode.Create))
				foreach (var pair in entries)
					using (var s = zip.CreateEntry(pair.Key).Open())
						s.Write(pair.Value, 0, pair.Value.Length);
			if (File.Exists(path))
				File.Delete(path);
			File.Move(temp, path);
		}

		/// <summary>Reads a movie; InvalidDataException when the file is not one.</summary>
		public static MovieFile Load(string path)
		{
			List<KeyValuePair<string, byte[]>> entries;
			try
			{
				entries = ReadEntries(path);
			}
			catch (Exception e) when (!(e is FileNotFoundException || e is DirectoryNotFoundException))
			{
				throw new InvalidDataException(path + " is not a movie: " + e.Message, e);
			}
			var byName = entries.ToDictionary(p => p.Key, p => p.Value);
			if (!byName.ContainsKey("movie.txt") || !byName.ContainsKey("frames.txt"))
				throw new InvalidDataException(path + " is not a movie: movie.txt or frames.txt is missing");
			var movie = new MovieFile();
			foreach (string[] w in Lines(byName["movie.txt"]))
			{
				if (w[0] == "width") movie.Width = Int(w[1]);
				else if (w[0] == "height") movie.Height = Int(w[1]);
				else if (w[0] == "fps") movie.FramesPerSec = Int(w[1]);
				else if (w[0] == "format") movie.Format = w[1];
			}
			foreach (string[] w in Lines(byName["frames.txt"]))
			{
				if (w[0] == "frame")
					movie.Frames.Add(new Frame { CursorX = Int(w[1]), CursorY = Int(w[2]) });
				else if (w[0] == "action")
					movie.Frames.Last().Actions.Add(new MovieAction { Id = Int(w[1]), Time = Int(w[2]), Data = w.Length > 3 ? Hex(w[3]) : new byte[0] });
			}
			foreach (var pair in entries)
			{
				string name = pair.Key;
				if (name == "movie.txt" || name == "frames.txt")
					continue;
				int n;
				if (name.StartsWith("frame") && name.EndsWith(".png") && int.TryParse(name.Substring(5, name.Length - 9), out n) && n < movie.Frames.Count)
					movie.Frames[n].Image = pair.Value;
				else if (name.EndsWith(".txt") && name.IndexOf('/') < 0)
					movie.Objects[name.Substring(0, name.Length - 4)] = Encoding.UTF8.GetString(pair.Value)
						.Split('\n').Where(l => l.Trim().Length > 0).Select(ParseFields).ToList();
				else
					movie.Files[name] = pair.Value;
			}
			return movie;
		}

		public void Save(string path)
		{
			var entries = new List<KeyValuePair<string, byte[]>>();
			entries.Add(Text("movie.txt", string.Format("width {0}\nheight {1}\nfps {2}\n", Width, Height, FramesPerSec) + (Format == null ? "" : "format " + Format + "\n")));
			var frames = new StringBuilder();
			foreach (Frame f in Frames)
			{
				frames.AppendFormat("frame {0} {1}\n", f.CursorX, f.CursorY);
				foreach (MovieAction a in f.Actions)
					frames.AppendFormat("action {0} {1} {2}\n", a.Id, a.Time, BitConverter.ToString(a.Data).Replace("-", ""));
			}
			entries.Add(Text("frames.txt", frames.ToString()));
			for (int i = 0; i < Frames.Count; i++)
				if (Frames[i].Image != null)
					entries.Add(new KeyValuePair<string, byte[]>("frame" + i + ".png", Frames[i].Image));
			foreach (var kind in Objects)
				entries.Add(Text(kind.Key + ".txt", string.Concat(kind.Value.Select(o => string.Join("\t", o.Select(f => f.Key + "=" + Escape(f.Value))) + "\n"))));
			entries.AddRange(Files);
			WriteEntries(path, entries);
		}

		private static KeyValuePair<string, byte[]> Text(string name, string text)
		{
			return new KeyValuePair<string, byte[]>(name, Encoding.UTF8.GetBytes(text));
		}

		private static IEnumerable<string[]> Lines(byte[] data)
		{
			return Encoding.UTF8.GetString(data).Split('\n')
				.Select(l => l.Split(new[] { ' ', '\t', '\r' }, StringSplitOptions.RemoveEmptyEntries))
				.Where(w => w.Length > 0);
		}

		private static int Int(string s)
		{
			return int.Parse(s, CultureInfo.InvariantCulture);
		}

		private static byte[] Hex(string s)
		{
			return Enumerable.Range(0, s.Length / 2).Select(i => Convert.ToByte(s.Substring(i * 2, 2), 16)).ToArray();
		}

		private static Dictionary<string, string> ParseFields(string line)
		{
			var fields = new Dictionary<string, string>();
			foreach (string field in line.TrimEnd('\r').Split('\t'))
			{
				int eq = field.IndexOf('=');
				if (eq > 0)
					fields[field.Substring(0, eq)] = Unescape(field.Substring(eq + 1));
			}
			return fields;
		}

		private static string Escape(string s)
		{
			return (s ?? "").Replace("\\", "\\\\").Replace("\t", "\\t").Replace("\n", "\\n").Replace("\r", "\\r");
		}

		private static string Unescape(string s)
		{
			var sb = new StringBuilder();
			for (int i = 0; i < s.Length; i++)
			{
				if (s[i] != '\\' || i + 1 == s.Length)
				{
					sb.Append(s[i]);
					continue;
				}
				char c = s[++i];
				sb.Append(c == 't' ? '\t' : c == 'n' ? '\n' : c == 'r' ? '\r' : c);
			}
			return sb.ToString();
		}
	}
}
