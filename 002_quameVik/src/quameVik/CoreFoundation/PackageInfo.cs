using System.Collections.Generic;
using System.Drawing;

namespace quameVik.CoreFoundation
{
    /// <summary>
    /// What a package file (.ipa or .apk) says about the app inside it.
    /// </summary>
    public class PackageInfo
    {
        public string Identifier = string.Empty;
        public string Name = string.Empty;
        public string Version = string.Empty;
        public string PackagePath = string.Empty;
        public string FileSizeDisplay = string.Empty;
        public string GenreId = string.Empty;
        public string ArtistName = string.Empty;
        public string AppleId = string.Empty;
        public string MinimumOSVersion = string.Empty;
        public string AppIconUrl = string.Empty;
        public UIDeviceFamily UIDeviceFamily = UIDeviceFamily.Unknown;
        public CrakedInfo CrakedInfo = CrakedInfo.Unknown;
        public Image iTunesArtwork;
        public Image AppIconOriginal;
        public List<string> Permissions = new List<string>();
    }

    public enum UIDeviceFamily
    {
        Unknown,
        iPhoneOrIpod,
        iPhone = iPhoneOrIpod,
        iPad,
        Universal
    }

    public enum CrakedInfo
    {
        Unknown,
        Craked
    }
}
