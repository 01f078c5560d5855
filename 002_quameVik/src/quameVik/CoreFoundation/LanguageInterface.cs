using System.Globalization;
using System.Resources;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// The texts of the screens by key, from the resource table LanguageResource.resx; a key that the
    /// table does not hold is its own text.
    /// </summary>
    public class LanguageInterface
    {
        private static readonly ResourceManager LanguageResources =
            new ResourceManager("quameVik.CoreFoundation.LanguageResource", typeof(LanguageInterface).Assembly);

        /// <summary>
        /// The name of the current user interface culture, e.g. "zh-CN".
        /// </summary>
        public string CurrentLanguage
        {
            get { return CultureInfo.CurrentUICulture.Name; }
        }

        public string GetString(string key)
        {
            return key == null ? null : LanguageResources.GetString(key) ?? key;
        }

        /// <summary>
        /// The text for a key, or the given default text when there is one.
        /// </summary>
        public string GetText(string key, string defaultText)
        {
            return string.IsNullOrEmpty(defaultText) ? GetString(key) : defaultText;
        }

        /// <summary>
        /// The text for a key with the arguments put into its {0}, {1} … places.
        /// </summary>
        public string GetText(string key, string[] args)
        {
            return string.Format(GetString(key), args);
        }
    }
}
