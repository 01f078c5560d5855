using System.Globalization;

namespace quameVik.CoreFoundation
{
    public partial class Common
    {
        /// <summary>
        /// The text cut as StringFormat(text, maxLength, ellipsis) cuts it. With byWidth the length is
        /// the width shown, where a wide (East Asian) character counts as two; with trim the text
        /// is trimmed first.
        /// </summary>
        public static string StringFormat(string text, int maxLength, bool ellipsis, bool byWidth, bool trim)
        {
            if (text == null)
                return null;
            if (trim)
                text = text.Trim();
            if (Width(text, text.Length, byWidth) <= maxLength)
                return text;
            int limit = ellipsis && maxLength > 3 ? maxLength - 3 : maxLength;
            int length = 0;
            while (Width(text, length + 1, byWidth) <= limit)
                length++;
            return text.Substring(0, length) + (ellipsis && maxLength > 3 ? "..." : "");
        }

        private static int Width(string text, int length, bool byWidth)
        {
            int width = 0;
            for (int i = 0; i < length; i++)
                width += byWidth && IsWide(text[i]) ? 2 : 1;
            return width;
        }

        private static bool IsWide(char c)
        {
            return c >= 0x1100 && char.GetUnicodeCategory(c) == UnicodeCategory.OtherLetter || c >= 0x3000 && c <= 0x303F || c >= 0xFF00 && c <= 0xFFEF;
        }
    }
}
