using System;
using System.Runtime.InteropServices;

namespace quameVik.CoreFoundation.SevenZip
{
    /// <summary>
    /// The native PROPVARIANT through which an archive library hands out an item's property
    /// (size, time, name …); Object gives it as a managed value.
    /// </summary>
    [StructLayout(LayoutKind.Explicit)]
    internal struct PropVariant
    {
        [FieldOffset(0)]
        private ushort varType;

        [FieldOffset(8)]
        private long longValue;

        [FieldOffset(8)]
        private IntPtr pointerValue;

        public VarEnum VarType
        {
            get { return (VarEnum)varType; }
        }

        /// <summary>The value as a managed object; null when empty. An unknown type throws.</summary>
        public object Object
        {
            get
            {
                switch (VarType)
                {
                    case VarEnum.VT_EMPTY:
                        return null;
                    case VarEnum.VT_FILETIME:
                        return DateTime.FromFileTime(longValue);
                    case VarEnum.VT_BSTR:
                        return Marshal.PtrToStringBSTR(pointerValue);
                    default:
                        GCHandle handle = GCHandle.Alloc(this, GCHandleType.Pinned);
                        try
                        {
                            return Marshal.GetObjectForNativeVariant(handle.AddrOfPinnedObject());
                        }
                        finally
                        {
                            handle.Free();
                        }
                }
            }
        }
    }
}
