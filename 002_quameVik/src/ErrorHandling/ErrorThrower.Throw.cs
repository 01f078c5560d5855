/*
 * Turns a numeric ErrorCode into a thrown exception, or into a normal return for success and for
 * muted warnings. ThrowError, ThrowErrorMessage and ThrowWarning pass through ThrowFromCode, which
 * casts the message to string; ThrowWarningMessage calls RaiseError directly. RaiseError first
 * checks IsCheckEnabled, then picks an exception type by the code's integer value and builds its
 * text by joining a StringTable entry with the caller's message. The join goes either through
 * string.Concat or through ConcatStrings, which gives the same text. No state is shared between
 * calls, and no call order is required.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Runtime.CompilerServices;
using ErrorMessages;
using Interop.Errors;

namespace ErrorHandling
{
    /// <summary>
    /// Maps each ErrorCode to a specific exception type whose text is a StringTable entry
    /// followed by the caller's message. All public entry points funnel into RaiseError. The
    /// ErrorThrower methods return normally only for code 0, or for a warning code when
    /// isWarning is false.
    /// </summary>
    internal partial class ErrorThrower
    {
        /// <summary>
        /// Passes an empty message, so the exception text is just the table entry. For codes 1, 7
        /// and 8, which use the message alone, the exception is built with an empty string.
        /// isWarning is false, so ThrowError(0) and ThrowError on any code from -128 to -121 return
        /// normally.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowError(ErrorCode code)
        {
            ThrowFromCode(code, string.Empty, false);
        }

        /// <summary>
        /// NoInlining keeps each entry point as its own stack frame, so a thrown exception's trace
        /// shows which of these methods raised it.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowErrorMessage(ErrorCode code, string message)
        {
            // isWarning is false, so the warning codes -128 to -121 return without throwing
            // through this method.
            ThrowFromCode(code, message, false);
        }

        /// <summary>
        /// Decides the outcome of every public entry point. Code 0 returns. A warning code returns
        /// or throws WarningException, depending on isWarning. Every other listed code throws its
        /// mapped type, and any unlisted value throws InvalidEnumArgumentException. No case catches
        /// anything, so the exception goes straight to the caller of the public method.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static void RaiseError(ErrorCode code, string message, bool isWarning)
        {
            // IsCheckEnabled returns the constant true, so this early return is not taken. If it
            // ever returned false, every code would return silently without throwing, including
            // unknown values.
            if (!IsCheckEnabled())
            {
                return;
            }

            // The switch works on the underlying integer, so values that are not named members of
            // ErrorCode still reach the final throw instead of being rejected by the enum.
            switch ((int)code)
            {
                // The negative codes are the warning range. Each throws only when isWarning is true
                // and is silently accepted otherwise.
                case -128:
                    // Example: RaiseError(-128, "x", true) throws a WarningException whose text is
                    // table entry 42826 followed by "x". With isWarning false the same call
                    // returns.
                    if (isWarning)
                    {
                        // ConcatStrings casts both arguments to string and calls string.Concat, so
                        // this text equals the direct string.Concat form in the next case. The
                        // outer cast is needed only because ConcatStrings returns object.
                        throw new WarningException((string)ConcatStrings(StringTable.tiUnfoZPe(42826), message));
                    }
                    // Reached when isWarning is false. The caller carries on as though no problem
                    // was reported.
                    return;
                case -127:
                    if (isWarning)
                    {
                        // string.Concat treats a null argument as empty, so a null message leaves
                        // only the table entry as the text.
                        throw new WarningException(string.Concat(StringTable.tiUnfoZPe(42952), message));
                    }
                    return;
                case -126:
                    if (isWarning)
                    {
                        throw new WarningException((string)ConcatStrings(StringTable.tiUnfoZPe(43102), message));
                    }
                    return;
                case -125:
                    if (isWarning)
                    {
                        throw new WarningException(string.Concat(StringTable.tiUnfoZPe(43220), message));
                    }
                    return;
                case -124:
                    if (isWarning)
                    {
                        throw new WarningException(string.Concat(StringTable.tiUnfoZPe(43474), message));
                    }
                    return;
                case -123:
                    if (isWarning)
                    {
                        throw new WarningException((string)ConcatStrings(StringTable.tiUnfoZPe(43642), message));
                    }
                    return;
                case -122:
                    if (isWarning)
                    {
                        throw new WarningException(string.Concat(StringTable.tiUnfoZPe(43828), message));
                    }
                    return;
                case -121:
                    if (isWarning)
                    {
                        throw new WarningException(string.Concat(StringTable.tiUnfoZPe(43966), message));
                    }
                    return;

                // The only code that returns for every isWarning value.
                case 0:
                    return;
                case 1:
                    // Uses the caller's message with no table prefix, unlike most cases.
                    // ThrowError(1) therefore throws an ArgumentException built from an empty
                    // string.
                    throw new ArgumentException(message);
                case 2:
                    // Codes 1 to 30 map to a spread of exception types, so callers can filter by
                    // type. Codes 2, 3, 6, 24, 26, 29 and 30 all throw ApplicationException, so a
                    // handler can tell them apart only by text.
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(44298), message));
                case 3:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(44380), message));
                case 4:
                    // Built with only a message, so the exception's FileName property is left
                    // unset. Code 14 below behaves the same way.
                    throw new FileNotFoundException(string.Concat(StringTable.tiUnfoZPe(44456), message));
                case 5:
                    throw new InvalidOperationException((string)ConcatStrings(StringTable.tiUnfoZPe(44530), message));
                case 6:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(44606), message));
                case 7:
                    // Builds and throws an OutOfMemoryException carrying only the caller's
                    // message. No memory has to run out for this to happen.
                    throw new OutOfMemoryException(message);
                case 8:
                    // Like code 1, the text is the caller's message alone, with no table prefix.
                    throw new IndexOutOfRangeException(message);
                case 9:
                    // SyntaxErrorException here comes from System.Data. The 0x10100 group below
                    // uses the same type.
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(44696), message));
                case 10:
                    throw new ArgumentException((string)ConcatStrings(StringTable.tiUnfoZPe(44724), message));
                case 11:
                    throw new ArgumentException((string)ConcatStrings(StringTable.tiUnfoZPe(44894), message));
                case 12:
                    throw new ArgumentException(string.Concat(StringTable.tiUnfoZPe(44996), message));
                case 13:
                    // InvalidDataException comes from System.IO, as does
                    // InternalBufferOverflowException for code 15.
                    throw new InvalidDataException(string.Concat(StringTable.tiUnfoZPe(45146), message));
                case 14:
                    throw new FileNotFoundException((string)ConcatStrings(StringTable.tiUnfoZPe(45236), message));
                case 15:
                    throw new InternalBufferOverflowException((string)ConcatStrings(StringTable.tiUnfoZPe(45304), message));
                case 16:
                    throw new InvalidOperationException((string)ConcatStrings(StringTable.tiUnfoZPe(45400), message));
                case 17:
                    throw new InvalidOperationException(string.Concat(StringTable.tiUnfoZPe(45510), message));
                case 18:
                    throw new ArgumentException(string.Concat(StringTable.tiUnfoZPe(45648), message));
                case 19:
                    throw new ArgumentException(string.Concat(StringTable.tiUnfoZPe(45720), message));
                case 20:
                    throw new ArgumentException(string.Concat(StringTable.tiUnfoZPe(45798), message));
                case 21:
                    throw new ArgumentException(string.Concat(StringTable.tiUnfoZPe(45926), message));
                case 22:
                    throw new ArgumentException((string)ConcatStrings(StringTable.tiUnfoZPe(45986), message));
                case 23:
                    // Code 23 is the only code that maps to NotSupportedException.
                    throw new NotSupportedException((string)ConcatStrings(StringTable.tiUnfoZPe(46138), message));
                case 24:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(46296), message));
                case 25:
                    throw new InvalidOperationException(string.Concat(StringTable.tiUnfoZPe(46562), message));
                case 26:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(46668), message));
                case 27:
                    throw new InvalidOperationException((string)ConcatStrings(StringTable.tiUnfoZPe(46816), message));
                case 28:
                    throw new InvalidOperationException(string.Concat(StringTable.tiUnfoZPe(46962), message));
                case 29:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(47080), message));
                case 30:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47184), message));

                // The 0x10000 group throws ApplicationException for every member. The values
                // 0x10003, 0x10007, 0x1000C, 0x10019 and 0x1001C have no case, so they fall
                // through to the InvalidEnumArgumentException at the end.
                case 0x10000:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47280), message));
                case 0x10001:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47418), message));
                case 0x10002:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47544), message));
                case 0x10004:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(47668), message));
                case 0x10005:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47800), message));
                case 0x10006:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(47926), message));
                case 0x10008:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(48050), message));
                case 0x10009:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(48202), message));
                case 0x1000A:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(48354), message));
                case 0x1000B:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(48520), message));
                case 0x1000D:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(48636), message));
                case 0x1000E:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(48750), message));
                case 0x1000F:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(48852), message));
                case 0x10010:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(48966), message));
                case 0x10011:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(49068), message));
                case 0x10012:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(49250), message));
                case 0x10013:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(49436), message));
                case 0x10014:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(49588), message));
                case 0x10015:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(49716), message));
                case 0x10016:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(49874), message));
                case 0x10017:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(50022), message));
                case 0x10018:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(50142), message));
                // 0x1001A follows 0x10018 directly, so 0x10019 is one of the values that ends in
                // the final throw.
                case 0x1001A:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(50328), message));
                case 0x1001B:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(50442), message));
                case 0x1001D:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(50552), message));
                case 0x1001E:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(50728), message));
                case 0x1001F:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(50894), message));
                case 0x10020:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(51056), message));
                case 0x10021:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(51190), message));
                case 0x10022:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(51350), message));

                // Every code in the 0x10100 group throws SyntaxErrorException. 0x1010A and 0x1010B
                // have no case here and end in the final throw.
                case 0x10100:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(51512), message));
                case 0x10101:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(51626), message));
                case 0x10102:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(51770), message));
                case 0x10103:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(51910), message));
                case 0x10104:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(52026), message));
                case 0x10105:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(52164), message));
                case 0x10106:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(52302), message));
                case 0x10107:
                    throw new SyntaxErrorException((string)ConcatStrings(StringTable.tiUnfoZPe(52432), message));
                case 0x10108:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(52538), message));
                case 0x10109:
                    throw new SyntaxErrorException((string)ConcatStrings(StringTable.tiUnfoZPe(52660), message));
                // The jump from 0x10109 to 0x1010C is where the two unmapped values of this group
                // sit.
                case 0x1010C:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(52782), message));
                case 0x1010D:
                    throw new SyntaxErrorException((string)ConcatStrings(StringTable.tiUnfoZPe(52966), message));
                case 0x1010E:
                    throw new SyntaxErrorException((string)ConcatStrings(StringTable.tiUnfoZPe(53080), message));
                case 0x1010F:
                    throw new SyntaxErrorException(string.Concat(StringTable.tiUnfoZPe(53176), message));

                // The 0x10200 group runs without gaps from 0x10200 to 0x1020E, which is 15 codes,
                // all ApplicationException. 0x1020F and higher values in this block go to the
                // final throw.
                case 0x10200:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(53296), message));
                case 0x10201:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(53402), message));
                case 0x10202:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(53546), message));
                case 0x10203:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(53654), message));
                case 0x10204:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(53738), message));
                case 0x10205:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(53876), message));
                case 0x10206:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(54002), message));
                case 0x10207:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(54094), message));
                case 0x10208:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(54206), message));
                case 0x10209:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(54314), message));
                case 0x1020A:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(54438), message));
                case 0x1020B:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(54572), message));
                case 0x1020C:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(54674), message));
                case 0x1020D:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(54782), message));
                case 0x1020E:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(54888), message));

                // The 0x10300 group covers 0x10300 to 0x10314 with no gaps, which is 21 codes.
                // Example: an integer value of 66309 equals 0x10305 and matches that case.
                case 0x10300:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55088), message));
                case 0x10301:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55194), message));
                case 0x10302:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(55288), message));
                case 0x10303:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55426), message));
                case 0x10304:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55556), message));
                case 0x10305:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(55640), message));
                case 0x10306:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55772), message));
                case 0x10307:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(55902), message));
                case 0x10308:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(55990), message));
                case 0x10309:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(56076), message));
                case 0x1030A:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56178), message));
                case 0x1030B:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56304), message));
                case 0x1030C:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56406), message));
                case 0x1030D:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56564), message));
                case 0x1030E:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56698), message));
                case 0x1030F:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56814), message));
                case 0x10310:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(56942), message));
                case 0x10311:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57070), message));
                case 0x10312:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57190), message));
                case 0x10313:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57294), message));
                case 0x10314:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57420), message));

                // The 0x10400 group covers 0x10400 to 0x10408 with no gaps, which is 9 codes, all
                // ApplicationException.
                case 0x10400:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57452), message));
                case 0x10401:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57502), message));
                case 0x10402:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57552), message));
                case 0x10403:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57602), message));
                case 0x10404:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57676), message));
                case 0x10405:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57738), message));
                case 0x10406:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57804), message));
                case 0x10407:
                    throw new ApplicationException((string)ConcatStrings(StringTable.tiUnfoZPe(57862), message));
                case 0x10408:
                    throw new ApplicationException(string.Concat(StringTable.tiUnfoZPe(57926), message));
            }

            // Reached by any value with no case above, including a named ErrorCode member that has
            // no case. The code is boxed and formatted by Enum.ToString, so a named member shows
            // its name and an unnamed value such as (ErrorCode)99 shows as 99. This is the only
            // exception type here that reports the code itself instead of the caller's message.
            throw new InvalidEnumArgumentException(string.Concat(StringTable.tiUnfoZPe(57996), code));
        }

        /// <summary>
        /// isWarning only changes the negative cases. ThrowWarning(0) still returns, and positive
        /// codes still throw their usual exception with an empty caller message.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowWarning(ErrorCode code)
        {
            // This passes through ThrowFromCode with isWarning true. The warning codes therefore
            // throw a WarningException whose text is just the table entry.
            ThrowFromCode(code, string.Empty, true);
        }

        /// <summary>
        /// Calls RaiseError directly and skips ThrowFromCode. The result is the same, because
        /// ThrowFromCode only casts the message. For codes -128 to -121 the WarningException text
        /// is the table entry followed by this message.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static void ThrowWarningMessage(ErrorCode code, string message)
        {
            RaiseError(code, message, true);
        }

        /// <summary>
        /// message arrives as object and is cast to string. A null reference stays null and later
        /// concatenates as empty text. An argument of any other type fails with
        /// InvalidCastException before RaiseError runs.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void ThrowFromCode(ErrorCode code, object message, bool isWarning)
        {
            RaiseError(code, (string)message, isWarning);
        }

        /// <summary>
        /// Returns the constant true, which keeps the guard at the top of RaiseError open for every
        /// call.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsCheckEnabled()
        {
            return true;
        }

        /// <summary>
        /// Returns the constant false regardless of input.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsTraceEnabled()
        {
            return false;
        }

        /// <summary>
        /// Casts both objects to string before joining them, so either argument must be a string or
        /// null. A null argument is joined as empty text, so a null message gives the table entry
        /// alone. Any other type throws InvalidCastException.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatStrings(object first, object second)
        {
            return string.Concat((string)first, (string)second);
        }
    }
}
