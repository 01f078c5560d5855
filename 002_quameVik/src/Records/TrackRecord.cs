/*
 * Writes one track record in a fixed layout. Each integer field passes through
 * IntToITunesSDFormat, and the raw unknownData bytes are copied as they are. A file-type code is
 * taken from the last three characters of the filename. The filename follows as UTF-16 in a
 * zero-padded 522-byte block, and three single bytes end the record.
 */
using System;
using System.Collections.Generic;
using System.Text;
using SharePodLib;
using SharePodLib.Parsers;
using static SharePodLib.Parsers.Helpers;

namespace Records
{
    class TrackRecord : SharePodLib.Parsers.BaseDatabaseElement
    {
        int entrySize;
        int unknown1;
        byte[] unknownData;
        int volume;
        int unknown2;
        string filename;
        bool shuffleFlag;
        bool bookmarkFlag;
        byte unknownByte;
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod a, System.IO.BinaryReader b)
        {
            throw new System.Exception(ResourceStrings.StringTable.fPWJxQAdM(481906));
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter a)
        {
            // Field order here defines the record layout, so reordering these writes changes the
            // byte format.
            a.Write(IntToITunesSDFormat(entrySize));
            a.Write(IntToITunesSDFormat(unknown1));
            a.Write(unknownData);
            a.Write(IntToITunesSDFormat(volume));
            // This runs before GetFilenameBytes, so the type comes from the filename as it was
            // before that method's replacement.
            a.Write(IntToITunesSDFormat(GetFileType()));
            a.Write(IntToITunesSDFormat(unknown2));
            a.Write(GetFilenameBytes());
            // BinaryWriter stores each bool as one byte, 0 or 1.
            a.Write(shuffleFlag);
            a.Write(bookmarkFlag);
            a.Write(unknownByte);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            throw new System.Exception(ResourceStrings.StringTable.fPWJxQAdM(481996));
        }


        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private byte[] GetFilenameBytes()
        {
            // Replaces the field itself, not a copy, so the change persists after this call.
            filename = filename.Replace(ResourceStrings.StringTable.fPWJxQAdM(482086), ResourceStrings.StringTable.fPWJxQAdM(482092));
            // Fixed 522-byte slot: UTF-16 takes two bytes per character, so up to 261 characters
            // fit. A 10-character name fills 20 bytes and leaves 502 zeros, and a name longer than
            // 261 characters makes CopyTo throw.
            byte[] d = new byte[522];
            byte[] b = System.Text.Encoding.Unicode.GetBytes(filename);
            b.CopyTo(d, 0);
            return d;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private int GetFileType()
        {
            string a = null;
            if (filename.Length > 3)
            {
                // Lowercasing first makes the suffix match case-insensitive, for example
                // "Track.ABC" gives "abc".
                a = filename.ToLower().Substring(filename.Length - 3);
            }
            if (a == ResourceStrings.StringTable.fPWJxQAdM(482098)) return 1;
            if (a == ResourceStrings.StringTable.fPWJxQAdM(482108)) return 2;
            if (a == ResourceStrings.StringTable.fPWJxQAdM(482118)) return 2;
            if (a == ResourceStrings.StringTable.fPWJxQAdM(482128)) return 4;
            // Names of three characters or fewer leave a null, and these, like any suffix not
            // listed above, return 0. Two different suffixes share code 2.
            return 0;
        }
    }
}
