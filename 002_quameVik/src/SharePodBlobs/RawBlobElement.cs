namespace SharePodBlobs
{
    internal class RawBlobElement : SharePodLib.Parsers.BaseDatabaseElement
    {
        private DataChunk chunk;
        private byte[] payload;

        internal RawBlobElement(DataChunk chunk)
        {
            this.chunk = chunk;
        }

        internal override void Read(SharePodLib.IPod ipod, System.IO.BinaryReader reader)
        {
            base.Read(ipod, reader);
            // Reads the bytes after what the base read consumes; their count is the chunk's
            // ypLOoBMqZ value minus its FOmJ0NZk0 value, e.g. 100 - 12 gives 12 to 99, 88 bytes.
            int payloadSize = chunk.ypLOoBMqZ() - chunk.FOmJ0NZk0();
            payload = reader.ReadBytes(payloadSize);
        }

        internal override void Write(System.IO.BinaryWriter writer)
        {
            // Emits the stored payload bytes as read, so Read must run before Write.
            writer.Write(payload);
        }

        internal override int ComputeSize()
        {
            // Reports the chunk's ypLOoBMqZ value, not the payload length.
            return chunk.ypLOoBMqZ();
        }
    }
}
