namespace PkgInstallerHost
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal partial class InstallerApplication : global::Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase
    {
        [global::System.Diagnostics.DebuggerHiddenAttribute()]
        [global::System.STAThreadAttribute()]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static void Main(string[] Args)
        {
            try {
                global::System.Windows.Forms.Application.SetCompatibleTextRenderingDefault(UseCompatibleTextRendering);
            }
            finally {
            }
            global::KZaJx8JLKMZFalCZkn.MyProject.Application.Run(Args);
        }

        protected override bool OnStartup(global::Microsoft.VisualBasic.ApplicationServices.StartupEventArgs eventArgs)
        {
            if ((eventArgs.CommandLine.Count > 0)
                && global::quameVik.PkgInstaller.ApkInfoForm.IsApkFile(eventArgs.CommandLine[0])
                && global::quameVik.PkgInstaller.ApkInfoForm.HasiAndroid())
            {
                this.MainForm = new global::quameVik.PkgInstaller.ApkInfoForm();
            }
            return base.OnStartup(eventArgs);
        }

        protected override void OnStartupNextInstance(global::Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs eventArgs)
        {
            base.OnStartupNextInstance(eventArgs);
            // Auto-install command line argument support (for additional program instances)
            if ((eventArgs.CommandLine.Count > 0))
            {
                if (global::quameVik.PkgInstaller.ApkInfoForm.IsApkFile(eventArgs.CommandLine[0]) && global::quameVik.PkgInstaller.ApkInfoForm.HasiAndroid())
                {
                    if ((this.MainForm is global::quameVik.PkgInstaller.ApkInfoForm))
                    {
                        ((global::quameVik.PkgInstaller.ApkInfoForm)(this.MainForm)).ProcessAutoInstallArgs((string)(eventArgs.CommandLine[0]));
                    }
                }
                else if ((this.MainForm is global::quameVik.PkgInstaller.PkgInfoForm))
                {
                    ((global::quameVik.PkgInstaller.PkgInfoForm)(this.MainForm)).ProcessAutoInstallArgs((string)(eventArgs.CommandLine[0]));
                }
            }
        }

        [global::System.Diagnostics.DebuggerStepThroughAttribute()]
        protected override void OnCreateMainForm()
        {
            this.MainForm = global::KZaJx8JLKMZFalCZkn.MyProject.Forms.GetPkgInfo();
        }
    }
}

namespace KZaJx8JLKMZFalCZkn
{
    [global::Microsoft.VisualBasic.CompilerServices.StandardModuleAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    [global::Microsoft.VisualBasic.HideModuleNameAttribute()]
    internal sealed partial class MyProject
    {
        private static readonly global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::Host.ApplicationComputer> m_ComputerObjectProvider = new global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::Host.ApplicationComputer>();

        private static readonly global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::PkgInstallerHost.InstallerApplication> m_AppObjectProvider = new global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::PkgInstallerHost.InstallerApplication>();

        private static readonly global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::Microsoft.VisualBasic.ApplicationServices.User> m_UserObjectProvider = new global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::Microsoft.VisualBasic.ApplicationServices.User>();

        private static global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::KZaJx8JLKMZFalCZkn.MyProject.MyForms> m_MyFormsObjectProvider = new global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::KZaJx8JLKMZFalCZkn.MyProject.MyForms>();

        private static readonly global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::KZaJx8JLKMZFalCZkn.MyProject.MyWebServices> m_MyWebServicesObjectProvider = new global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<global::KZaJx8JLKMZFalCZkn.MyProject.MyWebServices>();

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Computer")]
        internal static global::Host.ApplicationComputer Computer
        {
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            get
            {
                return global::KZaJx8JLKMZFalCZkn.MyProject.m_ComputerObjectProvider.GetInstance();
            }
        }

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Application")]
        internal static global::PkgInstallerHost.InstallerApplication Application
        {
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            get
            {
                return global::KZaJx8JLKMZFalCZkn.MyProject.m_AppObjectProvider.GetInstance();
            }
        }

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.User")]
        internal static global::Microsoft.VisualBasic.ApplicationServices.User User
        {
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            get
            {
                return global::KZaJx8JLKMZFalCZkn.MyProject.m_UserObjectProvider.GetInstance();
            }
        }

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Forms")]
        internal static global::KZaJx8JLKMZFalCZkn.MyProject.MyForms Forms
        {
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            get
            {
                return global::KZaJx8JLKMZFalCZkn.MyProject.m_MyFormsObjectProvider.GetInstance();
            }
        }

        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.WebServices")]
        internal static global::KZaJx8JLKMZFalCZkn.MyProject.MyWebServices WebServices
        {
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            get
            {
                return global::KZaJx8JLKMZFalCZkn.MyProject.m_MyWebServicesObjectProvider.GetInstance();
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        [global::Microsoft.VisualBasic.MyGroupCollectionAttribute("System.Windows.Forms.Form", "Create__Instance__", "Dispose__Instance__", "My.MyProject.Forms")]
        internal sealed partial class MyForms
        {
            [global::System.ThreadStaticAttribute()]
            private static global::System.Collections.Hashtable m_FormBeingCreated;
            
            public global::quameVik.PkgInstaller.ApkInfoForm ApkInfo;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::quameVik.PkgInstaller.ApkInfoForm GetApkInfo()
            {
                this.ApkInfo = this.Create__Instance__<global::quameVik.PkgInstaller.ApkInfoForm>(this.ApkInfo);
                return this.ApkInfo;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetApkInfo(global::quameVik.PkgInstaller.ApkInfoForm value)
            {
                if ((value != this.ApkInfo))
                {
                    if ((value == null))
                    {
                        this.Dispose__Instance__<global::quameVik.PkgInstaller.ApkInfoForm>(ref this.ApkInfo);
                    }
                    else
                    {
                        throw new global::System.ArgumentException("Property can only be set to Nothing");
                    }
                }
            }

            public global::quameVik.PkgInstaller.PkgInfoForm PkgInfo;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public global::quameVik.PkgInstaller.PkgInfoForm GetPkgInfo()
            {
                this.PkgInfo = this.Create__Instance__<global::quameVik.PkgInstaller.PkgInfoForm>(this.PkgInfo);
                return this.PkgInfo;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPkgInfo(global::quameVik.PkgInstaller.PkgInfoForm value)
            {
                if ((value != this.PkgInfo))
                {
                    if ((value == null))
                    {
                        this.Dispose__Instance__<global::quameVik.PkgInstaller.PkgInfoForm>(ref this.PkgInfo);
                    }
                    else
                    {
                        throw new global::System.ArgumentException("Property can only be set to Nothing");
                    }
                }
            }

            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            private void Dispose__Instance__<T>(ref T instance) where T : global::System.Windows.Forms.Form
            {
                instance.Dispose();
                instance = default(T);
            }
            
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public MyForms()
            {
                RegisterForms(this);
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public override bool Equals(object o)
            {
                return base.Equals(global::System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(o));
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public override int GetHashCode()
            {
                return base.GetHashCode();
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal global::System.Type GetMyFormsType()
            {
                return typeof(global::KZaJx8JLKMZFalCZkn.MyProject.MyForms);
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public override string ToString()
            {
                return base.ToString();
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        [global::Microsoft.VisualBasic.MyGroupCollectionAttribute("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
        internal sealed class MyWebServices
        {
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            public override bool Equals(object o)
            {
                return base.Equals(global::System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(o));
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            public override int GetHashCode()
            {
                return base.GetHashCode();
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            internal global::System.Type GetWebServicesType()
            {
                return typeof(global::KZaJx8JLKMZFalCZkn.MyProject.MyWebServices);
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            public override string ToString()
            {
                return base.ToString();
            }

            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            private static T Create__Instance__<T>(T instance) where T : new()
            {
                if ((instance == null))
                {
                    return System.Activator.CreateInstance<T>();
                }
                else
                {
                    return instance;
                }
            }

            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            private void Dispose__Instance__<T>(ref T instance)
            {
                instance = default(T);
            }

            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            public MyWebServices()
            {
            }
        }

        [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        internal sealed class InstanceProvider<T> where T: new()
        {
            [global::System.ThreadStaticAttribute()]
            private static T m_ThreadStaticValue;
            
            [global::System.Diagnostics.DebuggerHiddenAttribute()]
            internal T GetInstance()
            {
                if ((global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<T>.m_ThreadStaticValue == null))
                {
                    global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<T>.m_ThreadStaticValue = System.Activator.CreateInstance<T>();
                }
                return global::KZaJx8JLKMZFalCZkn.MyProject.InstanceProvider<T>.m_ThreadStaticValue;
            }
        }
    }
}
