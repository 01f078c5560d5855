using System;
using System.IO;
using System.Text;

namespace BinaryElements
{
    /// <summary>
    /// A string record: header fields, then byte length, encoding and a value, then the encoded
    /// text and zero padding up to a 4-byte boundary.
    /// </summary>
    internal class EncodedStringElement : pdkiPlu3NRE8NV4mvw6.DatabaseElement
    {
        //the string content of this element
        private string _data;

        //Data size in bytes
        private int _dataLength;

        //Unknown int, stored behind the encoding
        private int _unknownValue;

        //Unknown byte
        private byte _unknownByte;

        //Number of padding bytes behind the data
        private byte _paddingLength;

        //Unknown int
        private int _unknownInt;

        //Used to convert the string into bytes
        private DbS32dHEg6Yo3EVhZqh.TextEncodingKind _encodingKind;

        internal override void Read(SharePodLib.IPod pod, BinaryReader file)
        {
            // Field order here must stay identical to Write, or records will not round-trip.
            _identifier = file.ReadChars(4);
            _headerSize = file.ReadInt32();
            ValidateHeader(ErrorMessages.StringTable.tiUnfoZPe(513410));
            _sectionSize = file.ReadInt32();
            ZFGMiqCg8 = file.ReadUInt16();
            _unknownByte = file.ReadByte();
            _paddingLength = file.ReadByte();
            din = file.ReadInt32();
            _unknownInt = file.ReadInt32();
            ReadToHeaderEnd(file);

            _dataLength = file.ReadInt32();
            _encodingKind = (DbS32dHEg6Yo3EVhZqh.TextEncodingKind)file.ReadInt32();
            _unknownValue = file.ReadInt32();

            byte[] bytes = file.ReadBytes(_dataLength);
            // Trailing NUL characters are dropped after decoding, so zero-filled text comes back
            // without them.
            _data = _Encoding.GetString(bytes).TrimEnd(new char[] { System.Convert.ToChar(0) });

            //skip the padding
            file.BaseStream.Seek(_paddingLength, SeekOrigin.Current);
        }

        internal override void Write(BinaryWriter file)
        {
            // The size goes into the header ahead of the body, so it is computed first.
            _sectionSize = ComputeSize();
            byte[] bytes = _Encoding.GetBytes(_data);

            file.Write(_identifier);
            file.Write(_headerSize);
            file.Write(_sectionSize);
            file.Write((ushort)ZFGMiqCg8);
            file.Write(_unknownByte);
            file.Write(_paddingLength);
            file.Write(din);
            file.Write(_unknownInt);
            file.Write(_unusedHeader);

            file.Write(bytes.Length);
            file.Write((int)_encodingKind);
            file.Write(_unknownValue);
            file.Write(bytes);

            //skip the padding
            file.BaseStream.Seek(_paddingLength, SeekOrigin.Current);
        }

        internal override int ComputeSize()
        {
            // The 12 covers the length, encoding and value ints. With a 24-byte header and 5 UTF-8
            // bytes padded by 3, this gives 24+12+5+3 = 44.
            return _headerSize + 12 + _dataLength + _paddingLength;
        }

        /// <summary>
        /// the string content of this element.
        /// </summary>
        public override string Data
        {
            get
            {
                return _data;
            }
            set
            {
                // A null value throws here. A string-table prefix is added unless the value
                // already starts with a string-table entry.
                if (value.StartsWith(ErrorMessages.StringTable.tiUnfoZPe(513422)))
                {
                    _data = value;
                }
                else
                {
                    _data = ErrorMessages.StringTable.tiUnfoZPe(513428) + value;
                }

                // The byte length and the padding are recomputed here.
                _dataLength = _Encoding.GetBytes(_data).Length;
                _paddingLength = (byte)((4 - _dataLength % 4) % 4);
            }
        }

        /// <summary>
        /// sets the data string and computes its length and padding
        /// </summary>
        internal void SetText(string text)
        {
            _data = text;
            //empty data, otherwhise here would be an exception for nullpointer
            if (!string.IsNullOrEmpty(_data))
            {
                byte[] b = _Encoding.GetBytes(_data);
                _dataLength = b.Length;
                //use the needed padding-bytes
                _paddingLength = System.Convert.ToByte(4 - b.Length % 4);
                if (_paddingLength == 4) //if divisible by 4
                {
                    _paddingLength = 0;
                }
            }
        }

        /// <summary>
        /// sets the new values to the Data
        /// </summary>
        internal void InitializeWithText(string text)
        {
            // _headerSize must already be set and at least _requiredHeaderSize.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            Data = text;
        }

        /// <summary>
        /// prepares a new element with a simple data string
        /// </summary>
        /// <param name="pod">the device</param>
        /// <param name="text">the content as string</param>
        /// <param name="value">value stored behind the section size</param>
        /// <param name="encoding">encoding of the content</param>
        public void Setup(SharePodLib.IPod pod, string text, int value, DbS32dHEg6Yo3EVhZqh.TextEncodingKind encoding)
        {
            _iPod = pod;
            _identifier = ErrorMessages.StringTable.tiUnfoZPe(513434).ToCharArray();

            // New records always get a 24-byte header.
            _headerSize = 24;
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];

            ZFGMiqCg8 = value;
            _encodingKind = encoding;
            SetText(text);
        }

        //Gets the right encoding
        //Used to encode/decode the string
        private Encoding _Encoding
        {
            get
            {
                // UTF16 maps to little-endian UTF-16 and 0 to ASCII, which turns non-ASCII
                // characters into '?'; any other value maps to UTF-8.
                if (_encodingKind == DbS32dHEg6Yo3EVhZqh.TextEncodingKind.UTF16) //utf-16
                    return Encoding.Unicode;
                else if ((int)_encodingKind == 0) //ascii
                    return Encoding.ASCII;
                //utf-8
                return Encoding.UTF8;
            }
        }
    }
}
