/*
 * Writes one track entry to a binary stream as a fixed sequence of fields: entry size, header
 * value, raw body bytes, tail value, a file-type code, an extra value, a 522-byte name block, two
 * flags and a final byte. Integers pass through Helpers.IntToITunesSDFormat before they are
 * written. The file-type code comes from the last three characters of fileName. The name block is
 * that name after a text replacement, encoded as UTF-16. The static helpers cast their object
 * arguments and forward them to BinaryWriter, string and Encoding calls.
 */
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using System;
using System.IO;
using System.Runtime.CompilerServices;
using System.Text;
using Microsoft.VisualBasic.CompilerServices;

namespace TrackDatabase;

internal class TrackRecord : BaseDatabaseElement
{
	private int entrySize;

	private int headerValue;

	private byte[] bodyBytes;

	private int tailValue;

	private int extraValue;

	private string fileName;

	private bool firstFlag;

	private bool secondFlag;

	private byte lastByte;

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Read(IPod pod, BinaryReader fh)
	{
		throw new Exception(lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438480));
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override void Write(BinaryWriter fh)
	{
		fh.Write(Helpers.IntToITunesSDFormat(entrySize));
		WriteBytes(fh, ToITunesFormat(headerValue));
		fh.Write(bodyBytes);
		WriteBytes(fh, Helpers.IntToITunesSDFormat(tailValue));
		// GetFileType runs before GetNameBytes, which rewrites fileName, so the type code comes
		// from the name as it was before the replacement.
		fh.Write(Helpers.IntToITunesSDFormat(GetFileType()));
		fh.Write((byte[])ToITunesFormat(extraValue));
		fh.Write(GetNameBytes());
		// BinaryWriter writes a bool as a single byte, 1 or 0.
		fh.Write(firstFlag);
		WriteBool(fh, secondFlag);
		WriteByte(fh, lastByte);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal override int GetSize()
	{
		throw new Exception(lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438570));
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	private byte[] GetNameBytes()
	{
		// The replaced name is stored back into fileName, so later calls see it already changed.
		fileName = (string)ReplaceText(fileName, lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438660), lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438666));
		// The block always takes 522 bytes and is zero-filled after the name. Encoding.Unicode
		// uses two bytes per code unit, so a five-character name fills 10 bytes. A name of more
		// than 261 code units makes CopyTo throw.
		byte[] array = new byte[522];
		byte[] array2 = (byte[])GetEncodedBytes(GetUnicodeEncoding(), fileName);
		array2.CopyTo(array, 0);
		return array;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	private int GetFileType()
	{
		string text = null;
		// Names of three characters or fewer are not cut, so text stays null when the comparisons
		// below run.
		if (fileName.Length > 3)
		{
			// ToLower makes the match ignore case. For a 10-character name, the start index is 7,
			// which keeps characters 7 to 9.
			text = (string)SubstringFrom(fileName.ToLower(), fileName.Length - 3);
		}
		if (text == lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438672))
		{
			return 1;
		}
		if (StringEquals(text, lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438682)))
		{
			return 2;
		}
		if (text == lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438692))
		{
			return 2;
		}
		if (text == lNdFmvEWUUQNMqDL3hP.k5epZ9EuMjMSgZ7DiH7.ebx(438702))
		{
			return 4;
		}
		return 0;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object ConcatStrings(object first, object second)
	{
		return string.Concat((string)first, (string)second);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object ToITunesFormat(int value)
	{
		return Helpers.IntToITunesSDFormat(value);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteBytes(object writer, object bytes)
	{
		((BinaryWriter)writer).Write((byte[])bytes);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteBool(object writer, bool value)
	{
		((BinaryWriter)writer).Write(value);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static void WriteByte(object writer, byte value)
	{
		((BinaryWriter)writer).Write(value);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object ReplaceText(object text, object oldValue, object newValue)
	{
		return ((string)text).Replace((string)oldValue, (string)newValue);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetUnicodeEncoding()
	{
		return Encoding.Unicode;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object GetEncodedBytes(object encoding, object text)
	{
		return ((Encoding)encoding).GetBytes((string)text);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static object SubstringFrom(object text, int startIndex)
	{
		return ((string)text).Substring(startIndex);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	internal static bool StringEquals(object first, object second)
	{
		return (string)first == (string)second;
	}
}
