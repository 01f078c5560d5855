using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using ICSharpCode.SharpZipLib.Zip;
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// Reads what an Android package (.apk) says about its app: a zip whose AndroidManifest.xml is in
    /// Android's binary XML, and whose resources.arsc holds the values that the manifest names by id (@0x7f…).
    /// </summary>
    public static class ApkReader
    {
        private const int TypeReference = 0x01, TypeString = 0x03, TypeIntDec = 0x10, TypeIntHex = 0x11, TypeBoolean = 0x12;

        /// <summary>
        /// Package name, version, label, icon and permissions of the package; null when the file is no
        /// readable package. With extractIcon the icon is written to a temporary file named in AppIconUrl.
        /// </summary>
        public static PackageInfo GetPackageInfo(string apkPath, bool extractIcon)
        {
            try
            {
                using (ZipFile zip = new ZipFile(apkPath))
                {
                    byte[] manifest = ReadEntry(zip, "AndroidManifest.xml");
                    if (manifest == null)
                    {
                        return null;
                    }
                    byte[] table = ReadEntry(zip, "resources.arsc");
                    PackageInfo info = new PackageInfo();
                    info.PackagePath = apkPath;
                    info.FileSizeDisplay = Utility.FormatFileSize(new FileInfo(apkPath).Length);
                    string icon = null;
                    foreach (KeyValuePair<string, Dictionary<string, ResValue>> element in ReadBinaryXml(manifest))
                    {
                        Dictionary<string, ResValue> attributes = element.Value;
                        ResValue value;
                        if (element.Key == "manifest")
                        {
                            if (attributes.TryGetValue("package", out value)) info.Identifier = value.Text;
                            if (attributes.TryGetValue("versionName", out value)) info.Version = Resolve(table, value, false);
                        }
                        else if (element.Key == "application")
                        {
                            if (attributes.TryGetValue("label", out value)) info.Name = Resolve(table, value, false);
                            if (attributes.TryGetValue("icon", out value)) icon = Resolve(table, value, true);
                        }
                        else if (element.Key.StartsWith("uses-permission") && attributes.TryGetValue("name", out value))
                        {
                            info.Permissions.Add(value.Text);
                        }
                    }
                    byte[] image = extractIcon && icon != null ? ReadEntry(zip, icon) : null;
                    if (image != null)
                    {
                        info.AppIconUrl = Path.Combine(Path.GetTempPath(), "PkgInstaller", info.Identifier + Path.GetExtension(icon));
                        Directory.CreateDirectory(Path.GetDirectoryName(info.AppIconUrl));
                        File.WriteAllBytes(info.AppIconUrl, image);
                    }
                    return info;
                }
            }
            catch (Exception)
            {
                return null;
            }
        }

        private static byte[] ReadEntry(ZipFile zip, string name)
        {
            ZipEntry entry = zip.GetEntry(name);
            if (entry == null)
            {
                return null;
            }
            using (Stream stream = zip.GetInputStream(entry))
            using (MemoryStream memory = new MemoryStream())
            {
                stream.CopyTo(memory);
                return memory.ToArray();
            }
        }

        /// <summary>A typed value (Res_value) as binary XML and resources.arsc hold it.</summary>
        private class ResValue
        {
            public int Type;
            public int Data;
            public string Text;
        }

        /// <summary>The start elements of a binary XML document, in order: name and attributes by name.</summary>
        private static List<KeyValuePair<string, Dictionary<string, ResValue>>> ReadBinaryXml(byte[] xml)
        {
            List<KeyValuePair<string, Dictionary<string, ResValue>>> elements = new List<KeyValuePair<string, Dictionary<string, ResValue>>>();
            string[] strings = new string[0];
            for (int chunk = U16(xml, 2); chunk < xml.Length && I32(xml, chunk + 4) > 0; chunk += I32(xml, chunk + 4))
            {
                int type = U16(xml, chunk);
                if (type == 0x0001)
                {
                    strings = ReadStringPool(xml, chunk);
                }
                else if (type == 0x0102)
                {
                    int ext = chunk + U16(xml, chunk + 2);
                    Dictionary<string, ResValue> attributes = new Dictionary<string, ResValue>();
                    for (int i = 0; i < U16(xml, ext + 12); i++)
                    {
                        int a = ext + U16(xml, ext + 8) + i * U16(xml, ext + 10);
                        int name = I32(xml, a + 4), raw = I32(xml, a + 8);
                        ResValue value = new ResValue { Type = xml[a + 15], Data = I32(xml, a + 16) };
                        value.Text = raw >= 0 ? strings[raw] : Format(value, strings);
                        if (name >= 0)
                        {
                            attributes[strings[name]] = value;
                        }
                    }
                    elements.Add(new KeyValuePair<string, Dictionary<string, ResValue>>(strings[I32(xml, ext + 4)], attributes));
                }
            }
            return elements;
        }

        private static string Format(ResValue value, string[] strings)
        {
            switch (value.Type)
            {
                case TypeString: return strings[value.Data];
                case TypeReference: return "@0x" + value.Data.ToString("x8");
                case TypeIntDec: return value.Data.ToString();
                case TypeIntHex: return "0x" + value.Data.ToString("x");
                case TypeBoolean: return value.Data != 0 ? "true" : "false";
                default: return string.Empty;
            }
        }

        /// <summary>
        /// The value that a manifest attribute stands for: a reference is looked up in resources.arsc
        /// (the label in the configuration without a language, the icon as the .png of the highest
        /// density); where the table has no such value the reference itself is returned.
        /// </summary>
        private static string Resolve(byte[] table, ResValue value, bool image)
        {
            string text = value.Text;
            for (int depth = 0; value.Type == TypeReference && depth < 8; depth++)
            {
                value = table == null ? null : FindInTable(table, value.Data, image);
                if (value == null)
                {
                    return text;
                }
            }
            return value.Text;
        }

        private static ResValue FindInTable(byte[] arsc, int id, bool image)
        {
            string[] strings = new string[0];
            ResValue best = null;
            int bestScore = -1;
            for (int chunk = U16(arsc, 2); chunk < arsc.Length && I32(arsc, chunk + 4) > 0; chunk += I32(arsc, chunk + 4))
            {
                int type = U16(arsc, chunk);
                if (type == 0x0001)
                {
                    strings = ReadStringPool(arsc, chunk);
                }
                if (type != 0x0200 || I32(arsc, chunk + 8) != ((id >> 24) & 0xff))
                {
                    continue;
                }
                int end = chunk + I32(arsc, chunk + 4);
                for (int part = chunk + U16(arsc, chunk + 2); part < end && I32(arsc, part + 4) > 0; part += I32(arsc, part + 4))
                {
                    int entryIndex = id & 0xffff;
                    // Only the plain (dense) form of a type chunk is read; sparse and compact ones are passed over.
                    if (U16(arsc, part) != 0x0201 || arsc[part + 8] != ((id >> 16) & 0xff) || (arsc[part + 9] & 0x03) != 0 || entryIndex >= I32(arsc, part + 12))
                    {
                        continue;
                    }
                    int offset = I32(arsc, part + U16(arsc, part + 2) + entryIndex * 4);
                    int entry = part + I32(arsc, part + 16) + offset;
                    if (offset == -1 || (U16(arsc, entry + 2) & 0x0009) != 0)
                    {
                        continue;
                    }
                    int v = entry + U16(arsc, entry);
                    ResValue value = new ResValue { Type = arsc[v + 3], Data = I32(arsc, v + 4) };
                    value.Text = Format(value, strings);
                    int config = part + 20;
                    int score = image
                        ? (value.Text.EndsWith(".png") ? 0x10000 : 0) + U16(arsc, config + 14)
                        : (U16(arsc, config + 8) == 0 ? 1 : 0);
                    if (score > bestScore)
                    {
                        best = value;
                        bestScore = score;
                    }
                }
            }
            return best;
        }

        private static string[] ReadStringPool(byte[] data, int chunk)
        {
            int count = I32(data, chunk + 8);
            bool utf8 = (I32(data, chunk + 16) & 0x100) != 0;
            string[] strings = new string[count];
            for (int i = 0; i < count; i++)
            {
                int s = chunk + I32(data, chunk + 20) + I32(data, chunk + U16(data, chunk + 2) + i * 4);
                if (utf8)
                {
                    s += (data[s] & 0x80) != 0 ? 2 : 1;
                    int length = data[s] & 0x7f;
                    s += 1;
                    if ((data[s - 1] & 0x80) != 0)
                    {
                        length = (length << 8) | data[s++];
                    }
                    strings[i] = Encoding.UTF8.GetString(data, s, length);
                }
                else
                {
                    int length = U16(data, s);
                    s += 2;
                    if ((length & 0x8000) != 0)
                    {
                        length = ((length & 0x7fff) << 16) | U16(data, s);
                        s += 2;
                    }
                    strings[i] = Encoding.Unicode.GetString(data, s, length * 2);
                }
            }
            return strings;
        }

        private static int U16(byte[] data, int offset)
        {
            return data[offset] | (data[offset + 1] << 8);
        }

        private static int I32(byte[] data, int offset)
        {
            return BitConverter.ToInt32(data, offset);
        }
    }
}
