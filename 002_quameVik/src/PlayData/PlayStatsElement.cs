/*
 * Parses one play-statistics record from a binary reader. After the shared element data it reads a
 * play count, a 32-bit timestamp turned into a DateTime, a fourth integer kept only in a field,
 * and a rating. Accessor methods expose the values, with the rating scaled down to a star count.
 */
namespace PlayData
{
    using System;
    using System.Diagnostics.CodeAnalysis;
    using System.IO;
    using System.Runtime.CompilerServices;
    using Bootstrap2;
    using ResourceStrings;
    using SharePodLib;
    using SharePodLib.Parsers;

    internal class PlayStatsElement : BaseDatabaseElement
    {
        private int playCount;

        private DateTime lastPlayed;

        private int unknown;

        private int rating;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);

            // The four values are read in a fixed order straight after the base element data, so
            // this order must match the stored layout.
            playCount = reader.ReadInt32();

            // The timestamp is read as an unsigned 32-bit value and handed to the helper for
            // conversion to a DateTime.
            lastPlayed = Helpers.GetDateTimeFromTimeStamp(reader.ReadUInt32());
            unknown = reader.ReadInt32();

            rating = reader.ReadInt32();

            // Called only after all four fields are read, so the reader is advanced from there
            // rather than from the start of the record.
            ReadToHeaderEnd(reader);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            throw new Exception(StringTable.fPWJxQAdM(516300));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            throw new Exception(StringTable.fPWJxQAdM(516390));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        [SpecialName]
        internal int PlayCount()
        {
            return playCount;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        [SpecialName]
        internal DateTime LastPlayed()
        {
            return lastPlayed;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        [SpecialName]
        internal int Stars()
        {
            // Integer division truncates: a rating of 100 gives 5 stars, 60 gives 3, and 59 gives
            // 2.
            return rating / 20;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void Initialize()
        {
            StartupHelper.h5yx5uizhIbFe();
        }
    }
}
