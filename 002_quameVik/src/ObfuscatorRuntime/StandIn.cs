// STAND-IN for the obfuscator's runtime, which is not part of the source.
// The hidden-string tables read an encrypted resource that does not ship: every string lookup here
// returns string.Empty and nothing is decoded. Each flag method returns, per method, the one constant
// that lets the code it guards do its work. The start-up calls are the obfuscator's no-ops and stay
// empty. Type-handle lookups return the type that the calling code needs.
using System;

namespace ResourceStrings
{
    public static class StringTable
    {
        public static string fPWJxQAdM(int id) { return string.Empty; }
        public static string GetString(int id) { return string.Empty; }
        public static bool vLN4BZIRx(int id) { return true; }
        public static bool IsEnabled(ushort id) { return true; }
        public static bool CheckFlag(int id) { return false; }
    }
}

namespace ErrorMessages
{
    public static class StringTable
    {
        public static string GetString(int id) { return string.Empty; }
        public static string tiUnfoZPe(int id) { return string.Empty; }
        public static bool XpacWoCZQ(int id) { return true; }
    }
}

namespace hMD1tpF7voKVEw1CUIx
{
    public static class StringTable
    {
        public static string egc(int id) { return string.Empty; }
        public static bool w6CrXI07R(int id) { return true; }
    }
}

namespace oCelAd1eddVJ1WvbKdB
{
    public static class oOnLqx1l7E2F5ryUE6E
    {
        public static string jHU3sT1vh(int id) { return string.Empty; }
        public static bool KtiJWGqAZ(int id) { return true; }
    }
}

namespace lNdFmvEWUUQNMqDL3hP
{
    public static class k5epZ9EuMjMSgZ7DiH7
    {
        public static string ebx(int id) { return string.Empty; }
        public static bool u33WjXDLa(int id) { return false; }
    }
}

namespace Bootstrap2
{
    public static class StartupHelper
    {
        public static void h5yx5uizhIbFe() { }
        public static void Initialize() { }
    }
}

namespace RuntimeSupport
{
    public static class Bootstrapper
    {
        public static void wl2taASzfaoxD() { }
    }
}

namespace WjG4FHEB7IJe2Qt6dGn
{
    public static class er
    {
        public static void ovgKpAHzgSgEp() { }
    }
}

namespace v
{
    public class FM0TWhbRgJiXcIS4l6R { }
}

namespace Interop
{
    public static class ResourceHandles
    {
        public static RuntimeTypeHandle QHMtaAf8Ji3Sc(int token)
        {
            return token == 16777672 ? typeof(System.ComponentModel.Design.ISelectionService).TypeHandle
                : typeof(System.ComponentModel.Design.IComponentChangeService).TypeHandle;
        }
    }
}

namespace TypeResolution
{
    public static class TypeResolver
    {
        public static RuntimeTypeHandle ResolveTypeHandle(int token) { return typeof(string).TypeHandle; }
        public static RuntimeTypeHandle dJCx5uKTx4emC(int token) { return typeof(quameVik.CoreFoundation.kApplicationStatus).TypeHandle; }
    }
}

namespace PixelSnap
{
    internal partial class GridSnapper
    {
        internal static void FRWF7dXVl5oGAJAmHmA(object instance) { }
    }
}
