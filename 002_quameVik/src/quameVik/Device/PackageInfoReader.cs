using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Device
{
    /// <summary>
    /// Reads what an iPhone/iPad package (.ipa: a zip with Payload/Name.app/Info.plist, and
    /// optionally iTunesMetadata.plist and iTunesArtwork at its top) says about its app.
    /// </summary>
    public static class PackageInfoReader
    {
        /// <summary>
        /// The package's app; its Identifier stays empty when the package cannot be read. With
        /// loadImages the artwork is loaded and the app icon is extracted (AppIconUrl).
        /// </summary>
        public static PackageInfo GetPackageInfo(string packagePath, bool loadImages)
        {
            PackageInfo info = new PackageInfo();
            info.PackagePath = packagePath;
            try
            {
                info.FileSizeDisplay = Utility.FormatFileSize(new FileInfo(packagePath).Length);
                using (ZipFile zip = new ZipFile(packagePath))
                {
                    string appFolder = null;
                    Dictionary<object, object> plist = null;
                    foreach (ZipEntry entry in zip)
                    {
                        string[] parts = entry.Name.Replace('\\', '/').Split('/');
                        if (parts.Length == 3 && parts[0] == "Payload" && parts[1].EndsWith(".app") && parts[2] == "Info.plist")
                        {
                            appFolder = entry.Name.Substring(0, entry.Name.Length - parts[2].Length);
                            plist = CoreFoundation.ManagedPropertyListFromXMLData(ReadEntry(zip, entry)) as Dictionary<object, object>;
                            break;
                        }
                    }
                    if (plist == null)
                    {
                        return info;
                    }
                    info.Identifier = Text(plist, "CFBundleIdentifier");
                    info.Name = Text(plist, "CFBundleDisplayName", "CFBundleName");
                    info.Version = Text(plist, "CFBundleShortVersionString", "CFBundleVersion");
                    info.MinimumOSVersion = Text(plist, "MinimumOSVersion");
                    info.UIDeviceFamily = GetDeviceFamily(plist);
                    ZipEntry metadataEntry = zip.GetEntry("iTunesMetadata.plist");
                    Dictionary<object, object> metadata = metadataEntry == null ? null : CoreFoundation.ManagedPropertyListFromXMLData(ReadEntry(zip, metadataEntry)) as Dictionary<object, object>;
                    if (metadata != null)
                    {
                        info.ArtistName = Text(metadata, "artistName");
                        info.GenreId = Text(metadata, "genreId");
                        info.AppleId = Text(metadata, "appleId");
                        Dictionary<object, object> downloadInfo = Value(metadata, "com.apple.iTunesStore.downloadInfo") as Dictionary<object, object>;
                        Dictionary<object, object> accountInfo = downloadInfo == null ? null : Value(downloadInfo, "accountInfo") as Dictionary<object, object>;
                        if (info.AppleId.Length == 0 && accountInfo != null)
                        {
                            info.AppleId = Text(accountInfo, "AppleID");
                        }
                        if (info.Name.Length == 0)
                        {
                            info.Name = Text(metadata, "itemName");
                        }
                    }
                    if (loadImages)
                    {
                        ZipEntry artwork = zip.GetEntry("iTunesArtwork");
                        if (artwork != null)
                        {
                            info.iTunesArtwork = Image.FromStream(new MemoryStream(ReadEntry(zip, artwork)));
                        }
                        ZipEntry icon = FindIcon(zip, appFolder, plist);
                        if (icon != null)
                        {
                            info.AppIconUrl = Path.Combine(Folder.PublicStaging, info.Identifier + ".png");
                            File.WriteAllBytes(info.AppIconUrl, ReadEntry(zip, icon));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), packagePath);
            }
            return info;
        }

        /// <summary>
        /// The largest .png in the app folder whose name starts with one of the icon names that
        /// Info.plist lists (the names may leave out ".png" and "@2x").
        /// </summary>
        private static ZipEntry FindIcon(ZipFile zip, string appFolder, Dictionary<object, object> plist)
        {
            List<string> names = new List<string>();
            Dictionary<object, object> icons = Value(plist, "CFBundleIcons") as Dictionary<object, object>;
            Dictionary<object, object> primary = icons == null ? null : Value(icons, "CFBundlePrimaryIcon") as Dictionary<object, object>;
            foreach (object files in new object[] { primary == null ? null : Value(primary, "CFBundleIconFiles"), Value(plist, "CFBundleIconFiles"), Value(plist, "CFBundleIconFile") })
            {
                foreach (object name in files as object[] ?? new object[] { files })
                {
                    if (name != null)
                    {
                        names.Add(Path.GetFileNameWithoutExtension(Conversions.ToString(name)));
                    }
                }
            }
            ZipEntry icon = null;
            foreach (ZipEntry entry in zip)
            {
                string fileName = entry.Name.StartsWith(appFolder) ? entry.Name.Substring(appFolder.Length) : "/";
                if (entry.IsFile && fileName.IndexOf('/') < 0 && fileName.EndsWith(".png", StringComparison.OrdinalIgnoreCase)
                    && names.Exists(name => name.Length > 0 && fileName.StartsWith(name)) && (icon == null || entry.Size > icon.Size))
                {
                    icon = entry;
                }
            }
            return icon;
        }

        /// <summary>Apple's numbers: 1 iPhone and iPod touch, 2 iPad; an app that names none is for iPhone.</summary>
        private static UIDeviceFamily GetDeviceFamily(Dictionary<object, object> plist)
        {
            object value = Value(plist, "UIDeviceFamily");
            if (value == null)
            {
                return UIDeviceFamily.iPhoneOrIpod;
            }
            bool phone = false;
            bool pad = false;
            foreach (object family in value as object[] ?? new object[] { value })
            {
                phone |= Conversions.ToString(family) == "1";
                pad |= Conversions.ToString(family) == "2";
            }
            return phone && pad ? UIDeviceFamily.Universal : pad ? UIDeviceFamily.iPad : phone ? UIDeviceFamily.iPhoneOrIpod : UIDeviceFamily.Unknown;
        }

        private static object Value(Dictionary<object, object> plist, string key)
        {
            return plist.ContainsKey(key) ? plist[key] : null;
        }

        /// <summary>The first of the keys with a value, as text; "" when none has one.</summary>
        private static string Text(Dictionary<object, object> plist, params string[] keys)
        {
            foreach (string key in keys)
            {
                string text = Conversions.ToString(Value(plist, key));
                if (!string.IsNullOrEmpty(text))
                {
                    return text;
                }
            }
            return string.Empty;
        }

        private static byte[] ReadEntry(ZipFile zip, ZipEntry entry)
        {
            using (Stream input = zip.GetInputStream(entry))
            using (MemoryStream output = new MemoryStream())
            {
                input.CopyTo(output);
                return output.ToArray();
            }
        }
    }
}
