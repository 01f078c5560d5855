/*
 * Stores a section's body as an uninterpreted byte block. Read captures every byte after the
 * header, Write emits the base header followed by those bytes, and ComputeSize adds their length
 * back to the header size.
 */
using System;
using WjG4FHEB7IJe2Qt6dGn;

namespace App.Sections
{
    class RawBlockSection : B0U12gbuFe1lTYjwxYg.RYAoPJbZUj9N1Bnmedu
    {
        private byte[] _hashData;

        public RawBlockSection()
            : base()
        {
            er.ovgKpAHzgSgEp();
        }
        internal override void Read(SharePodLib.IPod pod, System.IO.BinaryReader br)
        {
            // The body length is the inherited section size minus header size, so both must
            // already hold values.
            _hashData = br.ReadBytes(_sectionSize - _headerSize);
        }
        internal override void Write(System.IO.BinaryWriter bw)
        {
            base.Write(bw);
            bw.Write(_hashData);
        }
        internal override Int32 ComputeSize()
        {
            Int32 result = _headerSize + _hashData.Length;
            return result;
        }
    }
}
