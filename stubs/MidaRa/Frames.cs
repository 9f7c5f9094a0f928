// Stand-in for the SDK's frames object (FBFrames): each frame's actions and cursor, read from the
// movie the editor holds. The action ids the stand-ins give each kind are fixed here (FrameActions).
using System;
using System.Linq;
using Stubs;

namespace MidaRa
{
	/// <summary>
	/// The action ids of the stand-ins' movies; each action's data is little-endian 32-bit values.
	/// </summary>
	internal static class FrameActions
	{
		/// <summary>Data: button (1 left, 2 right, 4 middle), 1 pressed or 0 released, x, y.</summary>
		internal const int MouseButton = 1;
		/// <summary>Data: hotspot x, hotspot y, width, height of the cursor from this frame on.</summary>
		internal const int MouseShape = 3;
		/// <summary>Data: virtual-key code, then the character it typed (0 for none).</summary>
		internal const int Keyboard = 4;

		/// <summary>The ExportEvents filter bit of an action id: mouse 0x01, mouse position 0x02,
		/// mouse shape 0x04, keyboard 0x08 (markers, 0x10, are the movie's marker objects).</summary>
		internal static int FilterBit(int id)
		{
			return id >= MouseButton && id <= Keyboard ? 1 << (id - 1) : 0;
		}

		internal const int MarkersBit = 0x10;
		internal static readonly string[] Names = { "mouse", "mouse position", "mouse shape", "keyboard" };
	}

	public class FBFramesClass : FBFrames
	{
		private readonly FBEditorClass editor;

		internal FBFramesClass(FBEditorClass editor)
		{
			this.editor = editor;
		}

		private MovieFile.Frame Frame(int framenum)
		{
			return editor.Movie.File.Frames[framenum];
		}

		public int Count => editor.Movie.File.Frames.Count;

		public void GetFrameActionsCount(int framenum, out int count)
		{
			// No such frame: no events.
			count = framenum >= 0 && framenum < Count ? Frame(framenum).Actions.Count : 0;
		}

		public void GetFrameAction(int framenum, int index, ref object data, out int size, out int type)
		{
			var actions = Frame(framenum).Actions;
			if (index < 0 || index >= actions.Count)
			{
				// No such event: size 0.
				size = type = 0;
				return;
			}
			MovieFile.MovieAction action = actions[index];
			byte[] bytes = action.ToBytes();
			data = bytes;
			size = bytes.Length;
			type = action.Id;
		}

		public void GetCursorPosition(int framenum, out int x, out int y)
		{
			x = Frame(framenum).CursorX;
			y = Frame(framenum).CursorY;
		}

		public void GetCursorHotSpot(int framenum, out int x, out int y)
		{
			int[] shape = Shape(framenum);
			x = shape[0];
			y = shape[1];
		}

		public void GetCursorSize(int framenum, out int width, out int height)
		{
			int[] shape = Shape(framenum);
			width = shape[2];
			height = shape[3];
		}

		/// <summary>The stand-in draws into no device context.</summary>
		public void DrawCursor(int framenum, int x, int y, int hdc)
		{
			Frame(framenum);
		}

		/// <summary>The last mouse-shape action up to the frame (zeros before the first).</summary>
		private int[] Shape(int framenum)
		{
			Frame(framenum);
			MovieFile.MovieAction shape = editor.Movie.File.Frames.Take(framenum + 1).SelectMany(f => f.Actions).LastOrDefault(a => a.Id == FrameActions.MouseShape);
			return Enumerable.Range(0, 4).Select(i => shape == null ? 0 : BitConverter.ToInt32(shape.Data, 4 * i)).ToArray();
		}
	}
}
