using quameVik.Components;

namespace quameVik.PkgInstaller
{
    public partial class ApkInfoForm : tbBaseGuiForm
    {
        /// <summary>
        /// Whether the Android part is there, so that an Android package opens this window. It is
        /// built into this program (this window and quameVik.Android).
        /// </summary>
        public static bool HasiAndroid()
        {
            return true;
        }

        /// <summary>
        /// Whether the program is installed with the host program whose package types it opens;
        /// only then does the installer window register, clean and remove its file associations.
        /// This program is its own host here, so it is.
        /// </summary>
        public static bool HasWelmero()
        {
            return true;
        }
    }
}
