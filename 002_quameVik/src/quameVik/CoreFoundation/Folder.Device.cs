using System.IO;

namespace quameVik.CoreFoundation
{
    public partial class Folder
    {
        /// <summary>
        /// Local folder where packages are unpacked before their files go to a device; ends with a
        /// separator.
        /// </summary>
        public static string PublicStaging
        {
            get
            {
                string path = Path.Combine(Path.GetTempPath(), "PkgInstaller", "PublicStaging") + Path.DirectorySeparatorChar;
                Directory.CreateDirectory(path);
                return path;
            }
        }
    }
}
