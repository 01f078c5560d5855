using System;
using System.Globalization;
using System.Text;

namespace HexChecksum
{
    internal static class ChecksumHelper
    {
        private const long UInt32Range = 4294967296L;
        private const long Int32Boundary = 2147483648L;

        /// <summary>
        /// Maps a negative int to the same 32 bits read as unsigned, for example -1 to 4294967295;
        /// the callers cast straight back to int, which restores the original value.
        /// </summary>
        internal static long WrapToUInt32Long(int value)
        {
            long result = value;
            if (value < 0 && result < Int32Boundary)
                result += UInt32Range;
            return result;
        }

        public static string ToHexString(string text, Encoding encoding)
        {
            var sb = new StringBuilder();
            var data = encoding.GetBytes(text);
            foreach (var x in data)
            {
                // PadLeft keeps each byte at exactly two characters, which ComputeChecksum relies
                // on when it splits the text into pairs.
                sb.Append(x.ToString(ResourceStrings.StringTable.fPWJxQAdM(81104)).PadLeft(2, '0'));
            }
            return sb.ToString();
        }

        public static string ComputeChecksum(string text, string salt, int key)
        {
            // Both texts are lowercased and joined before encoding, so the result ignores case in
            // either input.
            var sig = ToHexString(text.ToLower() + salt.ToLower(), Encoding.UTF8);
            var len = sig.Length / 2;
            var data = new int[len];
            for (int i = 0; i < len; i++)
            {
                data[i] = int.Parse(sig.Substring(i * 2, 2), NumberStyles.HexNumber);
            }

            // For key 0x1234 this gives first 0x12 and mix 0xED3412CB: the complement of 0x12,
            // then 0x34, then 0x12, then the complement of 0x34.
            int first = (key & 0xFF00) >> 8;
            int mix;
            if ((key & 0xFF0000) != 0)
                mix = 255 & ((key & 0xFF0000) >> 16);
            else
                mix = 255 & ~first;

            mix = mix | ((255 & key) << 8);
            mix = mix << 8;
            mix = mix | (255 & first);
            mix = mix << 8;
            if ((key & 0xFF000000L) == 0L)
                mix = mix | (255 & ~key);
            else
                mix = mix | (255 & (key >> 24));

            int second = 0;
            // Walks the bytes from last to first and reads each one as a signed byte; the shift
            // alternates by index parity.
            for (int j = len - 1; j >= 0; j--)
            {
                int x = data[j];
                if (x >= 128) { x -= 256; }
                first = (int)((x + second) & 4294967295L);
                second = (int)((second << ((j % 2) + 4)) & 4294967295L);
                second = (int)((first + second) & 4294967295L);
            }

            first = 0;
            for (int j = 0; j < len; j++)
            {
                int y = data[j];
                // Here a byte of exactly 128 stays positive, while the loop above turns it into
                // -128.
                if (y > 128) { y -= 256; }
                int add = (int)((y + first) & 4294967295L);
                first = (int)((first << ((j % 2) + 3)) & 4294967295L);
                first = (int)((first + add) & 4294967295L);
            }

            // Int arithmetic overflows silently because the default context is unchecked, so each
            // product keeps only its low 32 bits.
            int result = (int)WrapToUInt32Long(second ^ mix);
            result = (int)WrapToUInt32Long(result + (first | key));
            result = (int)WrapToUInt32Long(result * (first | mix));
            result = (int)WrapToUInt32Long(result * (second ^ key));

            long check = result;
            if (check > Int32Boundary)
                result = (int)(check - UInt32Range);

            return result.ToString();
        }
    }
}
