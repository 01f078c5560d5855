using System;
using System.Collections.Generic;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;

namespace quameVik.CoreFoundation
{
    public partial class Utility
    {
        /// <summary>
        /// Extracts the named entries (archive paths with '/') of a zip file into folder. An entry
        /// whose value is true is required. Returns the number of entries extracted, 0 when a
        /// required one is missing, -1 when the archive cannot be read. With createFolders the
        /// archive's whole folder tree is created too; the local paths go into extracted.
        /// </summary>
        public static int unzip(string zipPath, string folder, Dictionary<string, bool> names, List<string> extracted, bool createFolders, bool overwrite, bool ignoreCase, object password)
        {
            Dictionary<string, bool> wanted = new Dictionary<string, bool>(names, ignoreCase ? StringComparer.OrdinalIgnoreCase : StringComparer.Ordinal);
            int count = 0;
            try
            {
                using (ZipFile zip = new ZipFile(zipPath))
                {
                    if (password != null)
                    {
                        zip.Password = password.ToString();
                    }
                    foreach (ZipEntry entry in zip)
                    {
                        string name = entry.Name.Replace('\\', '/');
                        if (Array.IndexOf(name.Split('/'), "..") >= 0)
                        {
                            continue;
                        }
                        string target = Path.Combine(folder, name.Replace('/', Path.DirectorySeparatorChar));
                        if (createFolders)
                        {
                            Directory.CreateDirectory(entry.IsDirectory ? target : Path.GetDirectoryName(target));
                        }
                        if (!entry.IsFile || !wanted.Remove(name))
                        {
                            continue;
                        }
                        if (overwrite || !File.Exists(target))
                        {
                            Directory.CreateDirectory(Path.GetDirectoryName(target));
                            using (Stream input = zip.GetInputStream(entry))
                            using (FileStream output = File.Create(target))
                            {
                                input.CopyTo(output);
                            }
                        }
                        if (extracted != null)
                        {
                            extracted.Add(target);
                        }
                        count++;
                    }
                }
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString(), zipPath);
                return -1;
            }
            return wanted.ContainsValue(true) ? 0 : count;
        }

        /// <summary>Extracts the named entries, none of them required.</summary>
        public static int unzip(string zipPath, string folder, string[] names, bool createFolders, bool overwrite)
        {
            Dictionary<string, bool> wanted = new Dictionary<string, bool>();
            foreach (string name in names)
            {
                wanted[name] = false;
            }
            return unzip(zipPath, folder, wanted, null, createFolders, overwrite, false, null);
        }
    }

    public static class ZipInputStreamExtensions
    {
        /// <summary>
        /// Switches the stream to the keyed read mode of the product's keyed packages. That format
        /// and its key are not part of the source, so such a package is refused.
        /// </summary>
        public static void UpdateParamters(this ZipInputStream stream, int parameter, byte[] key)
        {
            throw new NotSupportedException("Keyed packages cannot be read.");
        }
    }
}
