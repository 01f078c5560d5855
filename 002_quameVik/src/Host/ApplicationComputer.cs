using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.Devices;
using RuntimeSupport;

namespace Host;

[EditorBrowsable(EditorBrowsableState.Never)]
[GeneratedCode("MyTemplate", "8.0.0.0")]
internal class ApplicationComputer : Computer
{
    [MethodImpl(MethodImplOptions.NoInlining)]
    [EditorBrowsable(EditorBrowsableState.Never)]
    [DebuggerHidden]
    public ApplicationComputer()
    {
        InitializeComputer();
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void InitializeComputer()
    {
        Bootstrapper.wl2taASzfaoxD();
    }
}
