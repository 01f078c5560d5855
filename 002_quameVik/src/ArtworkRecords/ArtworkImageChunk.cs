using System.Linq;
using System.IO;
using SharePodLib;
using SharePodLib.Headers;
using Parsers = SharePodLib.Parsers;

namespace ArtworkRecords
{
	class ArtworkImageChunk : SectionHeader
	{
		/// <summary>
		///  image format used for track artwork.
		/// </summary>
		Parsers.Artwork.IPodImageFormat _imageFormat;



        /// <summary>
        ///  read image format from file stream
        /// </summary>
        internal override void Read(IPod iPod, BinaryReader fileReader)
        {
            _imageFormat.Read(iPod, fileReader);

            return;
        }
        

        /// <summary>
        ///  write header and image format to file stream
        /// </summary>
        internal override void Write(BinaryWriter fileWriter)
        {
            // The base header goes out before the image format, matching the order ComputeLength
            // adds them up.
            base.Write(fileWriter);
            
            _imageFormat.Write(fileWriter);
        }


        /// <summary>
        ///  length needed to save this object
        /// </summary>
        internal override int ComputeLength()
        {
            // Stored size is the header plus the image format, so a header of 12 bytes and image
            // data of 100 bytes gives 112.
            return _headerSize + _imageFormat.ComputeLength();
        }


        /// <summary>
        ///  get artwork instance for this container
        /// </summary>
        internal Parsers.Artwork.IPodImageFormat GetImageFormat() { return _imageFormat; }

        
        /// <summary>
        ///  set new image inside this container
        /// </summary>
        internal void SetArtwork(IPod iPod, Parsers.Artwork.SupportedArtworkFormat supportedArtworkFormat, byte[] albumArtFromSong, string albumArtFormatFromSong, bool smallArtwork)
        {
            _iPod = iPod;
            // The header padding is sized as _headerSize minus _requiredHeaderSize, so _headerSize
            // must not be smaller than _requiredHeaderSize or the array allocation throws.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            // A fresh format object replaces the old one, so earlier image data is dropped.
            _imageFormat = new Parsers.Artwork.IPodImageFormat(smallArtwork);
            _imageFormat.SetNewImage(iPod, supportedArtworkFormat, albumArtFromSong, albumArtFormatFromSong);
            
            return;
        }


	}

}
