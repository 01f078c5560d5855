/*
 * Reads and writes a database root whose body is zlib-compressed. Read parses the fixed header
 * fields, inflates the rest of the section into a sequence of DataChunk elements, and subscribes
 * to the device iTunesDB's DatabaseWritten event. Write serialises those same elements, deflates
 * them, recomputes the section size from the compressed length, and emits the header fields in the
 * order Read consumed them, followed by the payload. After each database write, OnDatabaseWritten
 * either uploads sync plists or rebuilds library and location data, depending on the device
 * file-system version. The remaining static members are thin casting wrappers over stream, reader,
 * device and session calls.
 */
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.iTunesDB;
using System;
using System.IO;

using ComponentAce.Compression.Libs.zlib;
using HvxhROD3Jg8S6eefb2R;
using IPodSync;
using LibraryBuilding;
using ResourceStrings;
using quameVik.CoreFoundation;

namespace HashDatabases
{
    /// <summary>
    /// Read must fill the header fields and the kBe2ybF4k chunk list before Write can run, because
    /// Write emits exactly that state.
    /// </summary>
    class HashedITunesDB : iTunesDBRoot
    {
        public HashedITunesDB()
        {
        }

        /// <summary>
        /// Reads the iTunesDB from the given reader
        /// </summary>
        /// <param name="iPod">The iPod</param>
        /// <param name="br">The binary reader</param>
        internal override void Read(IPod iPod, BinaryReader br)
        {
            byte[] compressedData = default(byte[]);
            byte[] array = default(byte[]);
            BinaryReader binaryReader = default(BinaryReader);
            DataChunk element = default(DataChunk);
            // The device is kept because OnDatabaseWritten needs it later, outside this call.
            this._iPod = iPod;
            this._identifier = br.ReadChars(4);
            this._headerSize = br.ReadInt32();
            // Validation runs once the identifier and header size are known, before any later
            // field is consumed.
            base.ValidateHeader(StringTable.fPWJxQAdM(526744));
            this._sectionSize = br.ReadInt32();
            this._unk1 = br.ReadInt32();
            this._versionNumber = br.ReadInt32();
            this._listContainerCount = br.ReadInt32();
            this._id = br.ReadInt64();
            this._unk2 = br.ReadBytes(16);
            this._hashingScheme = br.ReadInt16();
            // The reader has to be at the end of the header here, because the payload read below
            // is sized as the section minus the header.
            this.ReadToHeaderEnd(br);
            this.jNFfDdFnGM(br);
            // For example, a section size of 5000 with a header size of 244 reads the next 4756
            // bytes as compressed data.
            compressedData = br.ReadBytes(this._sectionSize - this._headerSize);
            array = null;
            Common.Log(StringTable.fPWJxQAdM(526756));
            try
            {
                MemoryStream memoryStream = new MemoryStream();
                // Constructed without a compression level, the zlib output stream inflates
                // whatever is written to it into memoryStream.
                ZOutputStream zoutputStream = new ZOutputStream(memoryStream);
                zoutputStream.Write(compressedData, 0, compressedData.Length);
                // Closing finishes inflation, so ToArray sees the complete decompressed output.
                zoutputStream.Close();
                array = memoryStream.ToArray();
                memoryStream.Close();
            }
            catch (Exception ex)
            {
                // The failure is logged with its message and full text, then rethrown so the
                // caller still sees it.
                Common.Log(StringTable.fPWJxQAdM(526808) + ex.Message + StringTable.fPWJxQAdM(526852) + ex.ToString());
                throw ex;
            }
            Common.Log(StringTable.fPWJxQAdM(526860));
            binaryReader = new BinaryReader(new MemoryStream(array));
            // Chunks are read back to back until the inflated stream is exhausted, so each
            // DataChunk.Read must advance the position. Empty inflated data yields no chunks.
            while (binaryReader.BaseStream.Position != binaryReader.BaseStream.Length)
            {
                element = new DataChunk();
                element.Read(iPod, binaryReader);
                this.kBe2ybF4k.Add(element);
            }
            binaryReader.Close();
            // The caller's reader is closed as well, so it cannot be used after Read returns.
            br.Close();
            // Removing the handler before adding it keeps a single subscription even if Read runs
            // more than once on this instance.
            this._iPod.ITunesDB.DatabaseWritten -= new EventHandler(this.OnDatabaseWritten);
            this._iPod.ITunesDB.DatabaseWritten += new EventHandler(this.OnDatabaseWritten);
        }

        /// <summary>
        /// Writes the iTunesDB out to a buffer ready for writing to disk
        /// </summary>
        /// <param name="bw">The Binary Writer</param>
        internal override void Write(BinaryWriter bw)
        {
            byte[] array = default(byte[]);
            MemoryStream memoryStream = default(MemoryStream);
            BinaryWriter binaryWriter = default(BinaryWriter);
            int num = default(int);
            memoryStream = new MemoryStream();
            binaryWriter = new BinaryWriter(memoryStream);
            // Chunks are written in list order, which is the order Read found them in.
            for (num = 0; num < kBe2ybF4k.Count; num++)
            {
                this.kBe2ybF4k[num].Write(binaryWriter);
            }
            using (MemoryStream memoryStream2 = new MemoryStream())
            {
                // Level 1 selects zlib's fastest compression setting.
                using (ZOutputStream zoutputStream = new ZOutputStream(memoryStream2, 1))
                {
                    // GetBuffer returns the whole backing array, which may be longer than the data
                    // written, so the count is limited to Length.
                    zoutputStream.Write(memoryStream.GetBuffer(), 0, (int)memoryStream.Length);
                }
                // ToArray runs after the using block has disposed the zlib stream, so the
                // compressed output is complete.
                array = memoryStream2.ToArray();
            }
            binaryWriter.Close();
            // For example, a 244-byte header plus 4756 compressed bytes gives a section size of
            // 5000. The header size itself is not changed.
            this._sectionSize = _headerSize + array.Length;
            // Fields are written in the same order and sizes Read consumed them, with
            // _unusedHeader filling the rest of the header.
            bw.Write(this._identifier);
            bw.Write(this._headerSize);
            bw.Write(this._sectionSize);
            bw.Write(this._unk1);
            bw.Write(this._versionNumber);
            bw.Write(this._listContainerCount);
            bw.Write(this._id);
            bw.Write(this._unk2);
            bw.Write(this._hashingScheme);
            bw.Write(this._unusedHeader);
            bw.Write(array);
        }

        private void OnDatabaseWritten(object sender, EventArgs e)
        {
            LibraryDatabaseWriter libraryWriter = default(LibraryDatabaseWriter);
            // File-system versions of 500 and above take the sync-plist path. Older ones build the
            // library first and then the locations.
            if (this._iPod.FileSystem.VersionNumber >= 500)
            {
                IPodSyncSession syncSession = new IPodSyncSession(this._iPod);
                syncSession.UploadSyncPlists();
            }
            else
            {
                libraryWriter = new LibraryDatabaseWriter(this._iPod);
                try
                {
                    libraryWriter.Create_Library();
                    libraryWriter.Create_Locations();
                }
                finally
                {
                    // Dispose is in a finally block, so it runs even if either Create call
                    // throws.
                    libraryWriter.Dispose();
                }
            }
        }

        internal override int GetHeaderSize()
        {
            return _headerSize;
        }

        internal static bool AlwaysTrueGuard()
        {
            return true;
        }

        internal static bool AlwaysFalseGuard()
        {
            return false;
        }

        /// <summary>
        /// Each wrapper casts its object arguments, so passing the wrong runtime type throws
        /// InvalidCastException.
        /// </summary>
        internal static int ReadInt32Value(object reader)
        {
            return ((BinaryReader)reader).ReadInt32();
        }

        internal static void WriteBytes(object stream, object buffer, int offset, int count)
        {
            ((Stream)stream).Write((byte[])buffer, offset, count);
        }

        internal static void CloseStream(object stream)
        {
            ((Stream)stream).Close();
        }

        internal static object ToByteArray(object stream)
        {
            return ((MemoryStream)stream).ToArray();
        }

        internal static object GetExceptionMessage(object exception)
        {
            return ((Exception)exception).Message;
        }

        internal static object ConcatLogMessage(object first, object second, object third, object fourth)
        {
            return string.Concat((string)first, (string)second, (string)third, (string)fourth);
        }

        internal static void LogMessage(object message)
        {
            Common.Log((string)message);
        }

        internal static void ReadDatabaseElement(object element, object iPod, object reader)
        {
            ((BaseDatabaseElement)element).Read((IPod)iPod, (BinaryReader)reader);
        }

        internal static long GetStreamLength(object stream)
        {
            return ((Stream)stream).Length;
        }

        internal static void CloseReader(object reader)
        {
            ((BinaryReader)reader).Close();
        }

        internal static object GetITunesDb(object iPod)
        {
            return ((IPod)iPod).ITunesDB;
        }

        internal static void CloseWriter(object writer)
        {
            ((BinaryWriter)writer).Close();
        }

        internal static int GetElementHeaderSize(object element)
        {
            return ((BaseDatabaseElement)element).GetHeaderSize();
        }

        internal static void WriteInt16(object writer, short value)
        {
            ((BinaryWriter)writer).Write(value);
        }

        internal static void WriteByteArray(object writer, object buffer)
        {
            ((BinaryWriter)writer).Write((byte[])buffer);
        }

        internal static void CreateLocations(object libraryWriter)
        {
            ((LibraryDatabaseWriter)libraryWriter).Create_Locations();
        }

        internal static bool ApplyLibraryChanges(object syncSession)
        {
            // Returns the boolean result of UploadSyncPlists unchanged.
            return ((IPodSyncSession)syncSession).UploadSyncPlists();
        }
    }
}
