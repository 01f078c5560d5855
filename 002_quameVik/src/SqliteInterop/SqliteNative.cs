/*
 * Declares P/Invoke entry points for two native SQLite libraries, plus helpers that move strings
 * between managed strings and unmanaged zero-terminated byte buffers. The older sqlite_* calls
 * load from "sqlite" and work through a compiled virtual machine handle, while the sqlite3_* calls
 * load from System.Data.SQLite3.dll and include UTF-16 variants. EncodeToHGlobal hands back an
 * unmanaged buffer that the caller then owns and must release with Marshal.FreeHGlobal.
 * DecodeFromNative reads such a buffer back into a string. Both helpers use the system ANSI code
 * page when no encoding is given.
 */
using System;
using System.Data;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text;
using ErrorMessages;
using RuntimeSupport;
using SqliteEnums;

namespace SqliteInterop;

internal sealed class SqliteNative
{
    /// <summary>
    /// The open call returns the database handle directly and passes any error text back through
    /// errmsg.
    /// </summary>
    [DllImport("sqlite", EntryPoint = "sqlite_open")]
    internal static extern IntPtr sqlite_open(string zFilename, int mode, out IntPtr errmsg);

    [DllImport("sqlite", EntryPoint = "sqlite_close")]
    internal static extern void sqlite_close(IntPtr db);

    [DllImport("sqlite", EntryPoint = "sqlite_changes")]
    internal static extern int sqlite_changes(IntPtr db);

    [DllImport("sqlite", EntryPoint = "sqlite_last_insert_rowid")]
    internal static extern int sqlite_last_insert_rowid(IntPtr db);

    [DllImport("sqlite", EntryPoint = "sqliteFree")]
    internal static extern void sqliteFree(IntPtr p);

    [DllImport("sqlite", EntryPoint = "sqlite_compile")]
    internal static extern ResultCode sqlite_compile(IntPtr db, IntPtr zSql, out IntPtr pVm, out IntPtr pzTail, out IntPtr pzErrMsg);

    /// <summary>
    /// Each step reports the column count in pN and gives pointers to arrays of value and
    /// column-name strings for the current row.
    /// </summary>
    [DllImport("sqlite", EntryPoint = "sqlite_step")]
    internal static extern ResultCode sqlite_step(IntPtr vm, out int pN, out IntPtr pazValue, out IntPtr pazColName);

    [DllImport("sqlite", EntryPoint = "sqlite_finalize")]
    internal static extern ResultCode sqlite_finalize(IntPtr vm, out IntPtr pzErrMsg);

    [DllImport("sqlite", EntryPoint = "sqlite_exec")]
    internal static extern ResultCode sqlite_exec(IntPtr db, string sql, IntPtr xCallback, IntPtr pArg, out IntPtr pzErrMsg);

    [DllImport("sqlite", EntryPoint = "sqlite_busy_timeout")]
    internal static extern void sqlite_busy_timeout(IntPtr db, int ms);

    /// <summary>
    /// From here on the entries bind to System.Data.SQLite3.dll, and CharSet.Unicode makes string
    /// arguments marshal as UTF-16 to match the 16-suffixed functions.
    /// </summary>
    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_open16", CharSet = CharSet.Unicode)]
    internal static extern ResultCode sqlite3_open16(string filename, out IntPtr db);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_close")]
    internal static extern void sqlite3_close(IntPtr db);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_errmsg16")]
    internal static extern IntPtr sqlite3_errmsg16(IntPtr db);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_changes")]
    internal static extern int sqlite3_changes(IntPtr db);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_last_insert_rowid")]
    internal static extern long sqlite3_last_insert_rowid(IntPtr db);

    /// <summary>
    /// The SQL is passed as a raw pointer with an explicit byte length, so a buffer built by
    /// EncodeToHGlobal can be passed here, and ptrRemain returns where the unparsed text begins.
    /// </summary>
    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_prepare16")]
    internal static extern ResultCode sqlite3_prepare16(IntPtr db, IntPtr pSql, int nBytes, out IntPtr stmt, out IntPtr ptrRemain);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_step")]
    internal static extern ResultCode sqlite3_step(IntPtr stmt);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_finalize")]
    internal static extern ResultCode sqlite3_finalize(IntPtr stmt);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_exec")]
    internal static extern ResultCode sqlite3_exec(IntPtr db, string sql, IntPtr callback, IntPtr user, out IntPtr errMsg);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_name16")]
    internal static extern IntPtr sqlite3_column_name16(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_text16")]
    internal static extern IntPtr sqlite3_column_text16(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_blob")]
    internal static extern IntPtr sqlite3_column_blob(IntPtr stmt, int index);

    /// <summary>
    /// The result is a count of bytes, not characters, so UTF-16 text of 5 characters reports 10.
    /// </summary>
    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_bytes16")]
    internal static extern int sqlite3_column_bytes16(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_count")]
    internal static extern int sqlite3_column_count(IntPtr stmt);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_type")]
    internal static extern int sqlite3_column_type(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_int64")]
    internal static extern long sqlite3_column_int64(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_double")]
    internal static extern double sqlite3_column_double(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_column_decltype16")]
    internal static extern IntPtr sqlite3_column_decltype16(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_parameter_count")]
    internal static extern int sqlite3_bind_parameter_count(IntPtr stmt);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_parameter_name")]
    internal static extern IntPtr sqlite3_bind_parameter_name(IntPtr stmt, int index);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_blob")]
    internal static extern ResultCode sqlite3_bind_blob(IntPtr stmt, int index, byte[] value, int nSize, IntPtr nTransient);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_double")]
    internal static extern ResultCode sqlite3_bind_double(IntPtr stmt, int index, double value);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_int")]
    internal static extern ResultCode sqlite3_bind_int(IntPtr stmt, int index, int value);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_int64")]
    internal static extern ResultCode sqlite3_bind_int64(IntPtr stmt, int index, long value);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_null")]
    internal static extern ResultCode sqlite3_bind_null(IntPtr stmt, int index);

    /// <summary>
    /// The string is marshalled as UTF-16, and nlen states its length in bytes.
    /// </summary>
    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_bind_text16", CharSet = CharSet.Unicode)]
    internal static extern ResultCode sqlite3_bind_text16(IntPtr stmt, int index, string val, int nlen, IntPtr pvReserved);

    [DllImport("System.Data.SQLite3.dll", EntryPoint = "sqlite3_busy_timeout")]
    internal static extern void sqlite3_busy_timeout(IntPtr db, int ms);

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static IntPtr EncodeToHGlobal(string value, Encoding encoding)
    {
        // With no encoding the string goes through Marshal.StringToHGlobalAnsi, which already adds
        // its own terminator.
        if (encoding is null)
            return Marshal.StringToHGlobalAnsi(value);

        // The buffer gets GetMaxByteCount(1) spare zero bytes after the encoded text, enough for a
        // terminator in any width. For example, 4 encoded bytes with 6 spare give a 10-byte buffer
        // ending in six zeros.
        var num = encoding.GetMaxByteCount(1);
        var array = (char[])StringToCharArray(value);
        var array2 = new byte[GetEncodedByteCount(encoding, array) + num];
        var num2 = encoding.GetBytes(array, 0, array.Length, array2, 0);
        // GetBytes must fill exactly the counted length; otherwise the trailing zeros would not
        // line up with the end of the text, so the call fails instead.
        if (num2 != array2.Length - num)
            throw new NotSupportedException(StringTable.tiUnfoZPe(250194));

        var intPtr = Marshal.AllocHGlobal(array2.Length);
        if (PointersEqual(intPtr, IntPtr.Zero))
            throw new OutOfMemoryException();
        // The flag frees the unmanaged block if Marshal.Copy throws, so nothing leaks; on success
        // the block passes to the caller.
        var flag = false;
        try
        {
            Marshal.Copy(array2, 0, intPtr, array2.Length);
            flag = true;
        }
        finally
        {
            if (!flag)
                Marshal.FreeHGlobal(intPtr);
        }

        return intPtr;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public unsafe static string DecodeFromNative(IntPtr ptr, Encoding encoding)
    {
        // With no encoding, decoding goes through Marshal.PtrToStringAnsi.
        if (encoding is null)
            return (string)PtrToAnsiString(ptr);
        if (ptr == IntPtr.Zero)
            return null;

        // Counts the bytes before the first zero byte, and checked arithmetic makes a run past
        // int.MaxValue throw OverflowException rather than wrap.
        var num = 0;
        while (Marshal.ReadByte(ptr, num) != 0)
            num = checked(num + 1);

        // Decodes exactly the counted bytes with the given encoding, excluding the terminating
        // zero byte.
        var text = new string((sbyte*)(void*)ptr, 0, num, encoding);
        num = text.Length;
        // Strips any '\0' characters that decoding left at the end. For example, "ab\0\0" of
        // length 4 counts down to 2 and returns "ab".
        while (num > 0 && GetCharAt(text, num - 1) == '\0')
            num--;

        // Substring is only called when something was trimmed; otherwise the decoded instance
        // itself is returned.
        if (num != GetStringLength(text))
            return text.Substring(0, num);
        return text;
    }

    /// <summary>
    /// Every instance runs the Bootstrapper call through Initialize before anything else.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public SqliteNative()
    {
        Initialize();
    }

    /// <summary>
    /// These helpers take object parameters and cast inside, so a wrong argument type surfaces as
    /// InvalidCastException at run time, not as a compile error.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object StringToCharArray(object object_0)
    {
        return ((string)object_0).ToCharArray();
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static int GetEncodedByteCount(object object_0, object object_1)
    {
        return ((Encoding)object_0).GetByteCount((char[])object_1);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool PointersEqual(IntPtr intptr_0, IntPtr intptr_1)
    {
        return intptr_0 == intptr_1;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static object PtrToAnsiString(IntPtr intptr_0)
    {
        return Marshal.PtrToStringAnsi(intptr_0);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static char GetCharAt(object object_0, int int_0)
    {
        return ((string)object_0)[int_0];
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static int GetStringLength(object object_0)
    {
        return ((string)object_0).Length;
    }

    /// <summary>
    /// Initialize is also the only place this class reaches Bootstrapper.wl2taASzfaoxD.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Initialize()
    {
        Bootstrapper.wl2taASzfaoxD();
    }
}
