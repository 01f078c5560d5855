/*
 * Reads one record from a pod database stream. ReadRecord parses a bare SectionHeader and uses its
 * RecordCount value as a type selector to pick a record class. It copies the header into that new
 * record, then lets the record read its own body. Both steps share one reader, so each continues
 * where the previous one stopped.
 */
namespace PodSerialization {
    using System.Runtime.CompilerServices;

    
    internal class PodDeserializer {
        
        [MethodImplAttribute(MethodImplOptions.NoInlining)]
        public static SharePodLib.Headers.SectionHeader ReadRecord(SharePodLib.IPod pod, System.IO.BinaryReader reader) {
            SharePodLib.Headers.SectionHeader header = new SharePodLib.Headers.SectionHeader();
            header.Read(pod, reader);
            SharePodLib.Headers.SectionHeader record;
            // RecordCount is the selector here; any value not listed below, including negative
            // ones, falls to the placeholder record.
            int recordType = header.RecordCount;
            switch (recordType) {
                case 0:
                case 1:
                case 2:
                case 3:
                case 4:
                case 5:
                case 6:
                case 8:
                case 12:
                case 14:
                case 22:
                case 23:
                case 200:
                case 201:
                case 202:
                case 203:
                case 204:
                case 205:
                case 206:
                case 300:
                case 301:
                case 302:
                case 303:
                case 304:
                case 305:
                case 306:
                    record = new TitleChunkModels.TitleChunk();
                    break;
                case 52:
                    record = new TrackListChunkModels.TrackListChunk();
                    break;
                case 100:
                    record = new PodFormat.Sections.PodDataSection();
                    break;
                default:
                    record = new EqV8YRDWed85LYokngy.PlaceholderRecord();
                    break;
            }
            // Copying first gives the record the header's values before its own Read runs.
            ApplyRecord(record, header);
            ReadDatabaseElement(record, pod, reader);
            return record;
        }
        
        /// <summary>
        /// Throws InvalidCastException if the record is not a SectionHeader.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.NoInlining)]
        internal static void ApplyRecord(object record, object header) {
            ((SharePodLib.Headers.SectionHeader)(record)).CopyFrom(((SharePodLib.Headers.SectionHeader)(header)));
        }
        
        /// <summary>
        /// Every record type chosen above must also be a BaseDatabaseElement, or this cast throws.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.NoInlining)]
        internal static void ReadDatabaseElement(object element, object pod, object reader) {
            ((SharePodLib.Parsers.BaseDatabaseElement)(element)).Read(((SharePodLib.IPod)(pod)), ((System.IO.BinaryReader)(reader)));
        }
    }
}
