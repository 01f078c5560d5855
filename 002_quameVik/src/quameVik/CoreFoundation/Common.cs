using System.Diagnostics;
using System.IO;
using System.Resources;
using Newtonsoft.Json;

namespace quameVik.CoreFoundation
{
    /// <summary>Shared helpers of the library: resource texts, logging and JSON files.</summary>
    public partial class Common
    {
        private static readonly ResourceManager CommonResources =
            new ResourceManager("quameVik.CoreFoundation.CommonResource", typeof(Common).Assembly);

        /// <summary>The text stored under a key in the library's resource table (CommonResource.resx).</summary>
        public static string GetResByKey(string key)
        {
            return CommonResources.GetString(key);
        }

        public static void LogException(string message)
        {
            LogException(message, string.Empty);
        }

        /// <summary>Writes the message, after the name of the place it comes from, to the trace listeners.</summary>
        public static void LogException(string message, string funcName)
        {
            Trace.WriteLine(message, funcName);
        }

        /// <summary>Saves the object as a JSON file, creating its folder.</summary>
        public static void Serialize<T>(string path, T obj)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(path)));
            File.WriteAllText(path, JsonConvert.SerializeObject(obj, Formatting.Indented));
        }

        /// <summary>Reads an object back from a JSON file written by Serialize.</summary>
        public static T Deserialize<T>(string path)
        {
            return JsonConvert.DeserializeObject<T>(File.ReadAllText(path));
        }
    }
}
