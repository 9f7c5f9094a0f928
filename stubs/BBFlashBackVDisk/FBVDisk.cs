// Stand-in for the SDK's virtual-disk library (BBFlashBackVDisk): the movie archive (.fbr, a zip) is
// the disk, its entries are the virtual files; changes stay in memory until Commit writes the archive.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Stubs;

namespace BBFlashBackVDisk
{
	public enum VDISK_FLAGS { VDISK_OPEN_READ_WRITE }
	public enum FILE_FLAGS { FILE_DEFAULT }

	public interface FBVDisk
	{
		void SetRuntimeLicence(string key);
		bool GetLicenceInfo(ref int licenceType);
		void Open(string path, VDISK_FLAGS flags, ref int error);
		void Close();
		void Commit();
		int FilesCount { get; }
		string GetFile(int index);
		void CopyVFileToExternalFile(string vfile, string path, ref int error);
		void CopyExternalFileToVFile(string path, string vfile);
		FBVFile CreateFile(string vfile, FILE_FLAGS flags);
		FBVFile OpenFile(string vfile, VDISK_FLAGS flags);
		void DeleteFile(string vfile);
	}

	public class FBVDiskClass : FBVDisk
	{
		/// <summary>For tests alone: the licence type GetLicenceInfo grants (none while null).</summary>
		internal static int? LicenceGrantedByTest;

		private string path;
		private readonly List<KeyValuePair<string, byte[]>> files = new List<KeyValuePair<string, byte[]>>();

		public void SetRuntimeLicence(string key) { }

		public bool GetLicenceInfo(ref int licenceType)
		{
			if (LicenceGrantedByTest == null)
				return false;
			licenceType = LicenceGrantedByTest.Value;
			return true;
		}

		/// <summary>A file that is not a movie archive sets error (1) and leaves the disk empty and closed.</summary>
		public void Open(string path, VDISK_FLAGS flags, ref int error)
		{
			Close();
			try
			{
				files.AddRange(MovieFile.ReadEntries(path));
			}
			catch (InvalidDataException)
			{
				error = 1;
				return;
			}
			this.path = path;
			error = 0;
		}

		public void Close()
		{
			files.Clear();
			path = null;
		}

		public void Commit() { MovieFile.WriteEntries(Disk(), files); }

		public int FilesCount { get { return files.Count; } }

		public string GetFile(int index) { return files[index].Key; }

		public void CopyVFileToExternalFile(string vfile, string path, ref int error)
		{
			File.WriteAllBytes(path, files[Find(vfile)].Value);
			error = 0;
		}

		public void CopyExternalFileToVFile(string path, string vfile) { Store(vfile, File.ReadAllBytes(path)); }

		public FBVFile CreateFile(string vfile, FILE_FLAGS flags)
		{
			Store(vfile, new byte[0]);
			return new FBVFile(this, vfile, new byte[0]);
		}

		public FBVFile OpenFile(string vfile, VDISK_FLAGS flags) { return new FBVFile(this, vfile, files[Find(vfile)].Value); }

		public void DeleteFile(string vfile) { files.RemoveAt(Find(vfile)); }

		internal void Store(string vfile, byte[] data)
		{
			Disk();
			var entry = new KeyValuePair<string, byte[]>(vfile, data);
			int i = files.FindIndex(f => f.Key == vfile);
			if (i < 0)
				files.Add(entry);
			else
				files[i] = entry;
		}

		private string Disk()
		{
			if (path == null)
				throw new InvalidOperationException("No virtual disk is open.");
			return path;
		}

		private int Find(string vfile)
		{
			Disk();
			int i = files.FindIndex(f => f.Key == vfile);
			if (i < 0)
				throw new ArgumentException("The virtual disk holds no file " + vfile + ".", "vfile");
			return i;
		}
	}

	/// <summary>An open virtual file: reads and writes at its position; Close stores it on the disk.</summary>
	public class FBVFile
	{
		private readonly FBVDiskClass disk;
		private readonly string name;
		private readonly MemoryStream data = new MemoryStream();

		internal FBVFile(FBVDiskClass disk, string name, byte[] content)
		{
			this.disk = disk;
			this.name = name;
			data.Write(content, 0, content.Length);
			data.Position = 0;
		}

		public int Size { get { return (int)data.Length; } }

		/// <summary>Reads up to count bytes into the memory from first on (a byte array's element).</summary>
		public unsafe int Read(ref byte first, int count)
		{
			var bytes = new byte[count];
			int n = data.Read(bytes, 0, count);
			fixed (byte* p = &first)
				Marshal.Copy(bytes, 0, (IntPtr)p, n);
			return n;
		}

		/// <summary>Writes count bytes from the memory at first on (a byte array's element).</summary>
		public unsafe void Write(ref byte first, int count)
		{
			var bytes = new byte[count];
			fixed (byte* p = &first)
				Marshal.Copy((IntPtr)p, bytes, 0, count);
			data.Write(bytes, 0, count);
		}

		public void Close() { disk.Store(name, data.ToArray()); }
	}
}
