using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;
using quameVik.Device;
using SharePodLib;
using SharePodLib.IPodDevice.FileSystems;

namespace App.Files
{
	/// <summary>
	/// Static helpers. Members taking object parameters cast them back, so an argument of the wrong
	/// type throws InvalidCastException at the cast.
	/// </summary>
	internal class DeviceFileHelper
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void ComputeSha1Hash(byte[] data, out byte[] hash)
		{
			SHA1 sha = (SHA1)CreateSha1Provider();
			hash = sha.ComputeHash(data);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void ZeroRange(ref byte[] buffer, int offset, int count)
		{
			// Clears offset through offset+count-1. For example, offset 50 and count 20 clears
			// bytes 50..69. A count of zero or less clears nothing, and an index past the end
			// throws.
			for (int index = offset; index < offset + count; index++)
			{
				buffer[index] = 0;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void PatchBuffer(ref byte[] buffer, int hashType)
		{
			// Any exception is swallowed, leaving the buffer partly cleared. Kind 3 needs at least
			// 228 bytes (171+57).
			try
			{
				// Bytes 24..31 and 50..69 are cleared for every kind. Each higher kind also clears
				// the areas of the lower kinds. Any other value clears only these two ranges.
				DeviceFileHelper.ZeroRange(ref buffer, 24, 8);
				DeviceFileHelper.ZeroRange(ref buffer, 50, 20);
				switch (hashType)
				{
				case 1:
					DeviceFileHelper.ZeroRange(ref buffer, 88, 20);
					break;
				case 2:
					DeviceFileHelper.ZeroRange(ref buffer, 88, 20);
					DeviceFileHelper.ZeroRange(ref buffer, 114, 46);
					break;
				case 3:
					DeviceFileHelper.ZeroRange(ref buffer, 88, 20);
					DeviceFileHelper.ZeroRange(ref buffer, 114, 46);
					DeviceFileHelper.ZeroRange(ref buffer, 171, 57);
					break;
				}
			}
			catch (Exception)
			{
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void PatchFile(string path, int hashType, byte[] data)
		{
			// The file is touched only when this check passes.
			if (hMD1tpF7voKVEw1CUIx.StringTable.w6CrXI07R(4528))
			{
				try
				{
					// FileMode.Open throws on a missing file. That exception is swallowed, so the
					// caller gets no error and nothing is written.
					FileStream fileStream = new FileStream(path, FileMode.Open);
					// Each offset is the start of the area PatchBuffer clears for that kind. The
					// whole of data is written from there. Any other kind writes nothing.
					switch (hashType)
					{
					case 1:
						DeviceFileHelper.SeekStream(fileStream, 88L, SeekOrigin.Begin);
						DeviceFileHelper.WriteStream(fileStream, data, 0, data.Length);
						break;
					case 2:
						DeviceFileHelper.SeekStream(fileStream, 114L, SeekOrigin.Begin);
						DeviceFileHelper.WriteStream(fileStream, data, 0, data.Length);
						break;
					case 3:
						fileStream.Seek(171L, SeekOrigin.Begin);
						DeviceFileHelper.WriteStream(fileStream, data, 0, data.Length);
						break;
					}
					fileStream.Close();
				}
				catch (Exception)
				{
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public static void CreateFileFromParts(string path, byte[] header, byte[] body, byte[] footer)
		{
			try
			{
				// FileMode.Create replaces an existing file. A null part throws after the earlier
				// parts are written, and the error is swallowed.
				FileStream fileStream = new FileStream(path, FileMode.Create);
				try
				{
					fileStream.Write(header, 0, header.Length);
					fileStream.Write(body, 0, body.Length);
					fileStream.Write(footer, 0, footer.Length);
				}
				finally
				{
					if (fileStream != null)
					{
						((IDisposable)fileStream).Dispose();
					}
				}
			}
			catch (Exception)
			{
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateSha1Provider()
		{
			return SHA1.Create();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long SeekStream(object stream, long offset, SeekOrigin origin)
		{
			return ((Stream)stream).Seek(offset, origin);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteStream(object stream, object buffer, int offset, int count)
		{
			((Stream)stream).Write((byte[])buffer, offset, count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetStreamLength(object stream)
		{
			return ((Stream)stream).Length;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void DisposeObject(object value)
		{
			((IDisposable)value).Dispose();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetITunesDb(object ipod)
		{
			return ((IPod)ipod).ITunesDB;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ConcatStrings(object first, object second)
		{
			return string.Concat((string)first, (string)second);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetFileSystem(object ipod)
		{
			return ((IPod)ipod).FileSystem;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetITunesControlFolder(object path)
		{
			return ((iPhonePath)path).iTunesControlFolder;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetPath(object device)
		{
			return ((iPhoneDevice)device).iPath;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int ReadStream(object stream, object buffer, int offset, int count)
		{
			return ((Stream)stream).Read((byte[])buffer, offset, count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetFirewireId(object deviceInfo)
		{
			return ((IDeviceInfo)deviceInfo).FirewireId;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void PatchFileFromObjects(object path, int hashType, object data)
		{
			DeviceFileHelper.PatchFile((string)path, hashType, (byte[])data);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetSerialNumberForHashing(object deviceInfo)
		{
			return ((IDeviceInfo)deviceInfo).SerialNumberForHashing;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetVersionNumber(object device)
		{
			return ((iPhoneDevice)device).VersionNumber;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetDeviceInfo(object ipod)
		{
			return ((IPod)ipod).DeviceInfo;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object ForwardToHelper(object data, object text)
		{
			return LyOHDtVz5TyDGVlkMCs.CxbqZYV48PeTKtUkdYs.bULVawZbX((byte[])data, (string)text);
		}
	}
}
