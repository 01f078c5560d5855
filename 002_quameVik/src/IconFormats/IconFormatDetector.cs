/*
 * Checks whether a stream carries two expected header signatures: one at offset 0 and one at an
 * offset named by the first header. It also offers thin typed wrappers over stream, marshaling,
 * temp-file and icon calls. Detection rewinds the stream first, and any exception while reading
 * counts as not recognized. CollectResourceName appends each name it receives to the static
 * _resourceNames list, which all callers share and which keeps growing across calls.
 */
using System;
using System.Collections.Generic;
using System.Drawing.IconLib;
using System.Drawing.IconLib.EncodingFormats;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using clyrVerboM50JfLlrvL;
using mQuxuUfiMi8JIYC6A9b;
using n;
using sAhb2gO8TI8OBGmMfuZ;

namespace IconFormats
{
	[Author("Doe, John")]
	internal class IconFormatDetector : ILibraryFormat
	{
		private static List<string> _resourceNames;

		[MethodImpl(MethodImplOptions.NoInlining)]
		public bool IsRecognizedFormat(Stream stream)
		{
			// Rewinds because the first header is parsed from offset 0, wherever the caller left
			// the stream.
			SeekStream(stream, 0L);
			try
			{
				DosHeader dosHeader = new DosHeader(stream);
				// A mismatch returns before seeking, so the offset field of a non-matching stream
				// is never used.
				if (dosHeader.KEvOn5xxk != 23117)
				{
					return false;
				}
				// Jumps to the offset stored in the first header; any exception from this seek or
				// from parsing the second header lands in the catch.
				stream.Seek(dosHeader.n4Pldhd2l, SeekOrigin.Begin);
				PeHeader peHeader = new PeHeader(stream);
				return peHeader.YpFfLsAiX == 17744u;
			}
			catch (Exception)
			{
			}
			// Reached only after an exception; the stream position is left wherever reading
			// stopped.
			return false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private static bool CollectResourceName(IntPtr module, IntPtr type, IntPtr name, IntPtr param)
		{
			// Names that pass this check are stored as the pointer's numeric text; all others are
			// read as null-terminated UTF-16 strings.
			if (IsInvalidHandle(name))
			{
				_resourceNames.Add(name.ToString());
			}
			else
			{
				_resourceNames.Add((string)PointerToUnicodeString(name));
			}
			// Returns true for every name, whichever branch ran.
			return true;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void SeekStream(object stream, long position)
		{
			((Stream)stream).Position = position;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int ReadStream(object stream, object buffer, int offset, int count)
		{
			// Returns the number of bytes actually read, which can be fewer than count and is 0 at
			// end of stream.
			return ((Stream)stream).Read((byte[])buffer, offset, count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void WriteStream(object stream, object buffer, int offset, int count)
		{
			((Stream)stream).Write((byte[])buffer, offset, count);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void CloseStream(object stream)
		{
			((Stream)stream).Close();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr ToIntPtr(long value)
		{
			// In a 32-bit process this conversion throws OverflowException for values outside the
			// Int32 range.
			return (IntPtr)value;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool PointerEquals(IntPtr left, IntPtr right)
		{
			return left == right;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void CopyFromPointer(IntPtr source, object destination, int startIndex, int length)
		{
			// Copies length bytes from unmanaged memory into destination at startIndex, so
			// destination needs room for startIndex plus length bytes.
			Marshal.Copy(source, (byte[])destination, startIndex, length);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object CreateTempFilePath()
		{
			// GetTempFileName also creates an empty file at the returned path, so that file exists
			// on disk after this call.
			return Path.GetTempFileName();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static int GetIconCount(object icon)
		{
			return ((SingleIcon)icon).Count;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetIconAt(object icon, int index)
		{
			return ((SingleIcon)icon)[index];
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static void LoadIconImage(object image, object stream)
		{
			((IconImage)image).YpFfLsAiX((Stream)stream);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static long GetStreamLength(object stream)
		{
			return ((Stream)stream).Length;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object GetMemoryStreamBuffer(object stream)
		{
			// GetBuffer returns the whole backing array, which can be longer than the data, so use
			// GetStreamLength to know how many bytes are valid.
			return ((MemoryStream)stream).GetBuffer();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static IntPtr StringToAnsiPointer(object value)
		{
			// The returned unmanaged memory stays allocated until released with
			// Marshal.FreeHGlobal.
			return Marshal.StringToHGlobalAnsi((string)value);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static bool IsInvalidHandle(IntPtr handle)
		{
			return HandleChecker.etcMoJ5eX(handle);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal static object PointerToUnicodeString(IntPtr pointer)
		{
			// Reads up to the first null character; a zero pointer yields null.
			return Marshal.PtrToStringUni(pointer);
		}
	}
}
