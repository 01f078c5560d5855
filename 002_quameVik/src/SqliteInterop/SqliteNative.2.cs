/*
 * Declares P/Invoke entry points for two native SQLite libraries, plus two helpers that move
 * strings across the native boundary. The "sqlite" imports follow the SQLite 2 API: sqlite_compile
 * yields a virtual machine, sqlite_step advances it row by row and sqlite_finalize releases it.
 * The System.Data.SQLite3.dll imports follow the SQLite 3 API: a prepared statement is bound,
 * stepped, read column by column and finalized. EncodeString copies a managed string into
 * zero-terminated unmanaged memory, and DecodeString turns such a buffer back into a string. With
 * a null encoding, both helpers fall back to ANSI marshalling.
 */
using System;
using System.Runtime.InteropServices;
using System.Text;
using Strings;

namespace SqliteInterop
{
    internal sealed class SqliteNative
    {
        [DllImport("sqlite", EntryPoint = "sqlite_open")]
        internal static extern IntPtr Open(string fileName, int mode, out IntPtr errorMessage);

        [DllImport("sqlite", EntryPoint = "sqlite_close")]
        internal static extern void Close(IntPtr database);

        [DllImport("sqlite", EntryPoint = "sqlite_changes")]
        internal static extern int Changes(IntPtr database);

        [DllImport("sqlite", EntryPoint = "sqlite_last_insert_rowid")]
        internal static extern int LastInsertRowId(IntPtr database);

        /// <summary>
        /// Takes a pointer allocated by the "sqlite" library, such as an error message returned
        /// through one of the out parameters above.
        /// </summary>
        [DllImport("sqlite", EntryPoint = "sqliteFree")]
        internal static extern void Free(IntPtr memory);

        [DllImport("sqlite", EntryPoint = "sqlite_compile")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Compile(IntPtr database, IntPtr sql, out IntPtr tail, out IntPtr virtualMachine, out IntPtr errorMessage);

        /// <summary>
        /// Each step that yields a row reports its column count and native arrays of value and
        /// column-name pointers through the out parameters.
        /// </summary>
        [DllImport("sqlite", EntryPoint = "sqlite_step")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Step(IntPtr virtualMachine, out int columnCount, out IntPtr values, out IntPtr columnNames);

        [DllImport("sqlite", EntryPoint = "sqlite_finalize")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Finalize(IntPtr virtualMachine, out IntPtr errorMessage);

        [DllImport("sqlite", EntryPoint = "sqlite_exec")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Exec(IntPtr database, string sql, IntPtr callback, IntPtr argument, out IntPtr errorMessage);

        [DllImport("sqlite", EntryPoint = "sqlite_busy_timeout")]
        internal static extern void SetBusyTimeout(IntPtr database, int milliseconds);

        /// <summary>
        /// CharSet.Unicode marshals fileName as UTF-16, matching the 16 suffix. The connection
        /// handle comes back through the out parameter and the result code is returned.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_open16", CharSet = CharSet.Unicode)]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Open16(string fileName, out IntPtr database);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_close")]
        internal static extern void Close3(IntPtr database);

        /// <summary>
        /// The returned pointer is UTF-16 text owned by SQLite; it has to be read, for example with
        /// Marshal.PtrToStringUni, before further calls on that connection replace it.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_errmsg16")]
        internal static extern IntPtr ErrMsg16(IntPtr database);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_changes")]
        internal static extern int Changes3(IntPtr database);

        /// <summary>
        /// Row ids are 64-bit here, unlike the int returned by LastInsertRowId for the older
        /// library.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_last_insert_rowid")]
        internal static extern long LastInsertRowId3(IntPtr database);

        /// <summary>
        /// The SQL is passed as a raw pointer plus a byte count, so an unmanaged encoded buffer
        /// like the one EncodeString returns fits here. A negative byteCount reads up to the
        /// terminator, and tail receives where parsing stopped.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_prepare16")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Prepare16(IntPtr database, IntPtr sql, int byteCount, out IntPtr statement, out IntPtr tail);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_step")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Step3(IntPtr statement);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_finalize")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Finalize3(IntPtr statement);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_exec")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult Exec3(IntPtr database, string sql, IntPtr callback, IntPtr argument, out IntPtr errorMessage);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_name16")]
        internal static extern IntPtr ColumnName16(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_text16")]
        internal static extern IntPtr ColumnText16(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_blob")]
        internal static extern IntPtr ColumnBlob(IntPtr statement, int column);

        /// <summary>
        /// Gives the byte length of the UTF-16 text, not its character count: 10 bytes are 5
        /// characters.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_bytes16")]
        internal static extern int ColumnBytes16(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_count")]
        internal static extern int ColumnCount(IntPtr statement);

        /// <summary>
        /// Returns SQLite's fundamental type code for the column: 1 integer, 2 float, 3 text, 4
        /// blob, 5 null.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_type")]
        internal static extern int ColumnType(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_int64")]
        internal static extern long ColumnInt64(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_double")]
        internal static extern double ColumnDouble(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_decltype16")]
        internal static extern IntPtr ColumnDeclType16(IntPtr statement, int column);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_parameter_count")]
        internal static extern int BindParameterCount(IntPtr statement);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_parameter_name")]
        internal static extern IntPtr BindParameterName(IntPtr statement, int index);

        /// <summary>
        /// In the SQLite API parameter indexes start at 1. The destructor argument decides
        /// ownership: zero lets SQLite use the buffer in place, while -1 makes SQLite copy it at
        /// once.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_blob")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindBlob(IntPtr statement, int index, byte[] value, int length, IntPtr destructor);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_double")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindDouble(IntPtr statement, int index, double value);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_int")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindInt(IntPtr statement, int index, int value);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_int64")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindInt64(IntPtr statement, int index, long value);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_null")]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindNull(IntPtr statement, int index);

        /// <summary>
        /// length counts bytes of UTF-16 text, so a 5-character string needs 10; a negative length
        /// lets SQLite read up to the terminator.
        /// </summary>
        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_text16", CharSet = CharSet.Unicode)]
        internal static extern q9pmLUg6S7Ly5ZgdSfX.SqliteResult BindText16(IntPtr statement, int index, string value, int length, IntPtr destructor);

        [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_busy_timeout")]
        internal static extern void SetBusyTimeout3(IntPtr database, int milliseconds);

        /// <summary>
        /// The caller owns the returned buffer in both branches and must release it with
        /// Marshal.FreeHGlobal.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static IntPtr EncodeString(string text, Encoding encoding)
        {
            if (encoding == null)
            {
                return Marshal.StringToHGlobalAnsi(text);
            }
            // Reserves room for the widest encoding of one character, and the new array is
            // zero-filled, so those trailing bytes form the terminator. If GetMaxByteCount(1) is
            // 6, then "ab" in UTF-8 takes 2 text bytes plus 6 zeros, 8 bytes in all.
            int terminatorSize = encoding.GetMaxByteCount(1);
            char[] chars = text.ToCharArray();
            byte[] bytes = new byte[encoding.GetByteCount(chars) + terminatorSize];
            int written = encoding.GetBytes(chars, 0, chars.Length, bytes, 0);
            // GetBytes must fill exactly the counted bytes; any other count would put the
            // terminator in the wrong place, so the call is refused with NotSupportedException.
            if (written != bytes.Length - terminatorSize)
            {
                throw new NotSupportedException(StringTable.bfo(217672));
            }
            IntPtr buffer = Marshal.AllocHGlobal(bytes.Length);
            if (buffer == IntPtr.Zero)
            {
                throw new OutOfMemoryException();
            }
            // If Marshal.Copy throws, copied stays false and the finally block frees the buffer.
            // Once the copy succeeds, the buffer passes to the caller.
            bool copied = false;
            try
            {
                Marshal.Copy(bytes, 0, buffer, bytes.Length);
                copied = true;
                return buffer;
            }
            finally
            {
                if (!copied)
                {
                    Marshal.FreeHGlobal(buffer);
                }
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public unsafe static string DecodeString(IntPtr pointer, Encoding encoding)
        {
            if (encoding == null)
            {
                return Marshal.PtrToStringAnsi(pointer);
            }
            // This check comes after the ANSI branch, so with a null encoding a zero pointer goes
            // to Marshal.PtrToStringAnsi, which returns null for it.
            if (pointer == IntPtr.Zero)
            {
                return null;
            }
            // length counts bytes before the first zero byte, so the text ends at the first single
            // zero byte. checked makes a count past int.MaxValue throw OverflowException rather
            // than wrap.
            int length = 0;
            while (Marshal.ReadByte(pointer, length) != 0)
            {
                length = checked(length + 1);
            }
            // Decodes exactly length bytes with the given encoding: for the bytes 'h', 'i', 0,
            // length is 2 and the result is "hi".
            string text = new string((sbyte*)(void*)pointer, 0, length, encoding);
            length = text.Length;
            // Trims any trailing '\0' characters the decoder produced. The decoded string is
            // returned as is when there are none, and a shortened substring otherwise.
            while (length > 0 && text[length - 1] == '\0')
            {
                length--;
            }
            if (length == text.Length)
            {
                return text;
            }
            return text.Substring(0, length);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public SqliteNative()
        {
        }
    }
}
