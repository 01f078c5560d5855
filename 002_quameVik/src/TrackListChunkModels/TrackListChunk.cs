/*
 * Reads, writes and reorders a chunk that stores a sort-field code followed by a list of track
 * index values. Read and Write use the same layout: the sort field, a count, 40 preserved padding
 * bytes, then one 32-bit value per index. SortTracks sorts a caller's track list with the comparer
 * that matches the sort field, then replaces the stored indices, so a later Write emits the new
 * order and count.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using AlbumComparers;
using SharePodLib.Exceptions;
using SharePodLib.Parsers.iTunesDB;
using SortComparers;
using TitleComparers;

namespace TrackListChunkModels
{
    internal class TrackListChunk : SharePodLib.Headers.SectionHeader
    {
        private int sortField;

        private byte[] padding;

        private List<int> trackIndices;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader)
        {
            sortField = reader.ReadInt32();
            int count = ReadInt32Field(reader);
            padding = reader.ReadBytes(40);
            trackIndices = new List<int>();
            for (int i = 0; i < count; i++)
            {
                trackIndices.Add(reader.ReadInt32());
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter writer)
        {
            base.Write(writer);
            writer.Write(sortField);
            writer.Write(trackIndices.Count);
            writer.Write(padding);
            foreach (int index in trackIndices)
            {
                writer.Write(index);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int ComputeLength()
        {
            // The 48 bytes are the sort field, the count and the 40 padding bytes, so three
            // indices give the header size plus 48 + 12, which is the header size plus 60.
            return _headerSize + 48 + GetCount(trackIndices) * 4;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SortTracks(List<Track> tracks)
        {
            // When this static check returns false, the method changes neither the list nor the
            // stored indices.
            if (ResourceStrings.StringTable.vLN4BZIRx(4540))
            {
                // A sort field outside the defined enum values aborts with an exception whose
                // message includes the raw value.
                if (!IsValid())
                {
                    throw new BaseSharePodLibException(ResourceStrings.StringTable.fPWJxQAdM(521206)
                                                      + sortField + ResourceStrings.StringTable.fPWJxQAdM(521240));
                }
                switch ((ebdjDFlWfPw8rfJQDXA.SortOrder2) sortField)
                {
                    case ebdjDFlWfPw8rfJQDXA.SortOrder2.Title:
                        tracks.Sort(new TitleComparer());
                        break;
                    case ebdjDFlWfPw8rfJQDXA.SortOrder2.Album:
                        tracks.Sort(new AlbumTrackComparer());
                        break;
                    case ebdjDFlWfPw8rfJQDXA.SortOrder2.Artist:
                        tracks.Sort(new SortArtistComparer());
                        break;
                    case ebdjDFlWfPw8rfJQDXA.SortOrder2.Track:
                        tracks.Sort(new TrackComparers.TrackComparer());
                        break;
                    // A defined value without a case leaves the list in its incoming order, but
                    // the indices are still rebuilt from it.
                    default:
                        break;
                }
    
                // The list was sorted in place, so the caller sees the new order, and the indices
                // now follow it one per track, each taken from that track's qpuiFQjIg value.
                trackIndices = new List<int>();
                foreach (var t in tracks)
                {
                    trackIndices.Add(t.qpuiFQjIg());
                }
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool IsValid()
        {
            // The enum type is resolved at run time from a token, and the raw integer is checked
            // against it.
            return System.Enum.IsDefined(GetTypeFromHandle(GetTypeHandle(33555721)), sortField);
        }

        public int SortField
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return sortField;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt32Field(object reader)
        {
            return ((System.IO.BinaryReader)reader).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetCount(object list)
        {
            return ((System.Collections.Generic.List<int>)list).Count;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static System.RuntimeTypeHandle GetTypeHandle(int token)
        {
            return TypeResolution.TypeResolver.dJCx5uKTx4emC(token);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static System.Type GetTypeFromHandle(System.RuntimeTypeHandle handle)
        {
            return System.Type.GetTypeFromHandle(handle);
        }
    }
}
