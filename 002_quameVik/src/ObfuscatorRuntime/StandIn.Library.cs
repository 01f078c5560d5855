// STAND-IN for the obfuscator's runtime, which is not part of the source (see StandIn.cs): the
// per-class calls that the obfuscator put into constructors, Name(this), are no-ops here.

namespace Quaternary
{
    internal partial class QuaternaryDigits
    {
        internal static void NlN2Eo3JVlCLYNP1ZRjb(object instance) { }
    }
}

namespace Messages
{
    partial class BatchResponse
    {
        private static void InitializeMembers(BatchResponse instance) { }
    }
}
