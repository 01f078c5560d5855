using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using Claunia.PropertyList;

namespace quameVik.Device
{
    public enum CFPropertyListMutabilityOptions
    {
        kCFPropertyListImmutable,
        kCFPropertyListMutableContainers,
        kCFPropertyListMutableContainersAndLeaves
    }

    /// <summary>
    /// Core Foundation values for the device library, written in managed code. A CF reference is a
    /// block of unmanaged memory that this class and the device library share:
    /// [int kind][int length][bytes][0], kind 1 a UTF-8 string, 2 a property list (XML or binary),
    /// 3 raw data. Whoever receives a reference frees it with CFRelease. Property lists are read
    /// and written with plist-cil; dictionaries become Dictionary&lt;object, object&gt;, arrays object[].
    /// </summary>
    public static class CoreFoundation
    {
        private const int KindString = 1;
        private const int KindPropertyList = 2;
        private const int KindData = 3;

        public static readonly IntPtr kCFAllocatorDefault = IntPtr.Zero;

        public static void CFRelease(IntPtr cf)
        {
            if (cf != IntPtr.Zero)
            {
                Marshal.FreeHGlobal(cf);
            }
        }

        public static IntPtr StringToCFString(string value)
        {
            return value == null ? IntPtr.Zero : Create(KindString, Encoding.UTF8.GetBytes(value));
        }

        public static IntPtr StringToUnicode(string value)
        {
            return StringToCFString(value);
        }

        public static IntPtr CFStringMakeConstantString(string value)
        {
            return StringToCFString(value);
        }

        /// <summary>There is no run loop here; the device library takes zero as the main one.</summary>
        public static IntPtr CFRunLoopGetMain()
        {
            return IntPtr.Zero;
        }

        /// <summary>A zero-terminated copy of the text in the given encoding, freed with Marshal.FreeHGlobal.</summary>
        public static IntPtr StringToHeap(string value, Encoding encoding)
        {
            byte[] bytes = encoding.GetBytes(value + "\0");
            IntPtr heap = Marshal.AllocHGlobal(bytes.Length);
            Marshal.Copy(bytes, 0, heap, bytes.Length);
            return heap;
        }

        public static IntPtr CFTypeFromManagedType(object value)
        {
            if (value is string)
            {
                return StringToCFString((string)value);
            }
            if (value is byte[])
            {
                return Create(KindData, (byte[])value);
            }
            return Create(KindPropertyList, Encoding.UTF8.GetBytes(ToPropertyList(value).ToXmlPropertyList()));
        }

        public static object ManagedTypeFromCFType(ref IntPtr cf)
        {
            if (cf == IntPtr.Zero)
            {
                return null;
            }
            byte[] bytes = ReadCFDataFromIntPtr(cf);
            switch (Marshal.ReadInt32(cf))
            {
                case KindString:
                    return Encoding.UTF8.GetString(bytes);
                case KindPropertyList:
                    return ManagedPropertyListFromXMLData(bytes);
                default:
                    return bytes;
            }
        }

        public static byte[] ReadCFDataFromIntPtr(IntPtr cf)
        {
            byte[] bytes = new byte[Marshal.ReadInt32(cf, 4)];
            Marshal.Copy(cf + 8, bytes, 0, bytes.Length);
            return bytes;
        }

        /// <summary>The XML form of a property list, as data.</summary>
        public static IntPtr CFPropertyListCreateXMLData(IntPtr allocator, IntPtr propertyList)
        {
            return Create(KindData, Encoding.UTF8.GetBytes(ToPropertyList(ManagedTypeFromCFType(ref propertyList)).ToXmlPropertyList()));
        }

        public static IntPtr CFPropertyListCreateFromXMLData(IntPtr allocator, IntPtr xmlData, CFPropertyListMutabilityOptions options, ref IntPtr errorString)
        {
            return Create(KindPropertyList, ReadCFDataFromIntPtr(xmlData));
        }

        /// <summary>Parses a property list (XML or binary); null when it is not one.</summary>
        public static object ManagedPropertyListFromXMLData(byte[] data)
        {
            try
            {
                return ToManaged(PropertyListParser.Parse(data));
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>Reads a property list file whose top is a dictionary; null otherwise.</summary>
        public static Dictionary<object, object> ManagedPropertyListFromXMLData(string path)
        {
            return ReadPlist_managed(path) as Dictionary<object, object>;
        }

        public static object ReadPlist_managed(string path)
        {
            return File.Exists(path) ? ManagedPropertyListFromXMLData(File.ReadAllBytes(path)) : null;
        }

        public static string CreatePlistString(object value)
        {
            return ToPropertyList(value).ToXmlPropertyList();
        }

        private static IntPtr Create(int kind, byte[] bytes)
        {
            IntPtr cf = Marshal.AllocHGlobal(bytes.Length + 9);
            Marshal.WriteInt32(cf, kind);
            Marshal.WriteInt32(cf, 4, bytes.Length);
            Marshal.Copy(bytes, 0, cf + 8, bytes.Length);
            Marshal.WriteByte(cf, bytes.Length + 8, 0);
            return cf;
        }

        private static object ToManaged(NSObject value)
        {
            if (value is NSDictionary)
            {
                Dictionary<object, object> dictionary = new Dictionary<object, object>();
                foreach (KeyValuePair<string, NSObject> item in (NSDictionary)value)
                {
                    dictionary[item.Key] = ToManaged(item.Value);
                }
                return dictionary;
            }
            if (value is NSArray)
            {
                NSArray array = (NSArray)value;
                object[] items = new object[array.Count];
                for (int i = 0; i < items.Length; i++)
                {
                    items[i] = ToManaged(array[i]);
                }
                return items;
            }
            if (value is NSNumber)
            {
                NSNumber number = (NSNumber)value;
                return number.isBoolean() ? number.ToBool() : number.isInteger() ? (object)number.ToLong() : number.ToDouble();
            }
            if (value is NSString)
            {
                return ((NSString)value).Content;
            }
            if (value is NSData)
            {
                return ((NSData)value).Bytes;
            }
            if (value is NSDate)
            {
                return ((NSDate)value).Date;
            }
            return null;
        }

        private static NSObject ToPropertyList(object value)
        {
            if (value is string || value == null)
            {
                return new NSString((string)value ?? string.Empty);
            }
            if (value is bool)
            {
                return new NSNumber((bool)value);
            }
            if (value is byte[])
            {
                return new NSData((byte[])value);
            }
            if (value is DateTime)
            {
                return new NSDate((DateTime)value);
            }
            if (value is float || value is double || value is decimal)
            {
                return new NSNumber(Convert.ToDouble(value));
            }
            if (value is IDictionary)
            {
                NSDictionary dictionary = new NSDictionary();
                foreach (DictionaryEntry item in (IDictionary)value)
                {
                    dictionary.Add(item.Key.ToString(), ToPropertyList(item.Value));
                }
                return dictionary;
            }
            if (value is IEnumerable)
            {
                NSArray array = new NSArray(0);
                foreach (object item in (IEnumerable)value)
                {
                    array.Add(ToPropertyList(item));
                }
                return array;
            }
            return new NSNumber(Convert.ToInt64(value));
        }
    }
}
