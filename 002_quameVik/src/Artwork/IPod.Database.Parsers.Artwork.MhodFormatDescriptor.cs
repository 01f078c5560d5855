/*
 * Wraps one image-format record in a headered element. Initialize builds the inner IPodImageFormat
 * from raw artwork bytes and a store path, and Read, Write and ComputeSize pass their work on to
 * that inner object.
 */
using System.IO;

namespace Artwork
{
    internal class ArtworkElement : vShGgruglGO7eX761BQ.HeaderedElement
    {
        private SharePodLib.Parsers.Artwork.IPodImageFormat artWorkFormats;

        internal override void Read(SharePodLib.IPod pod, BinaryReader file)
        {
            artWorkFormats.Read(pod, file);
        }

        internal override void Write(BinaryWriter file)
        {
            // The header goes out before the inner formats, matching ComputeSize, which adds
            // _headerSize to the inner size.
            base.Write(file);
            artWorkFormats.Write(file);
        }

        internal override int ComputeSize()
        {
            return _headerSize + artWorkFormats.ComputeSize();
        }

        internal SharePodLib.Parsers.Artwork.IPodImageFormat ArtworkFormats
        {
            get { return artWorkFormats; }
        }

        internal void Initialize(SharePodLib.IPod pod, SharePodLib.Parsers.Artwork.SupportedArtworkFormat format, byte[] artworkdata, string storepath, bool correctedformat)
        {
            _iPod = pod;
            // Sizes the header filler for the bytes beyond the required header fields.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            artWorkFormats = new SharePodLib.Parsers.Artwork.IPodImageFormat(correctedformat);
            // _iPod is set above because this call receives it.
            artWorkFormats.rubnRBotf(_iPod, format, artworkdata, storepath);
        }
    }
}
