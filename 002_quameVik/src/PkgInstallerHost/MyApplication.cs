using System;
using System.Reflection;
using System.Windows.Forms;
using Microsoft.VisualBasic.ApplicationServices;

namespace PkgInstallerHost
{
    internal partial class InstallerApplication
    {
        /// <summary>
        /// One instance: a second start hands its arguments to the open window (OnStartupNextInstance)
        /// and ends. The program ends when its main window closes.
        /// </summary>
        public InstallerApplication() : base(AuthenticationMode.Windows)
        {
            IsSingleInstance = true;
            EnableVisualStyles = true;
            ShutdownStyle = ShutdownMode.AfterMainFormCloses;
        }
    }
}

namespace KZaJx8JLKMZFalCZkn
{
    internal sealed partial class MyProject
    {
        internal sealed partial class MyForms
        {
            /// <summary>The form, made when there is none or it was closed; a form that makes itself while being made fails.</summary>
            private T Create__Instance__<T>(T instance) where T : Form, new()
            {
                if (instance != null && !instance.IsDisposed)
                {
                    return instance;
                }
                if (m_FormBeingCreated == null)
                {
                    m_FormBeingCreated = new System.Collections.Hashtable();
                }
                else if (m_FormBeingCreated.ContainsKey(typeof(T)))
                {
                    throw new InvalidOperationException("The form " + typeof(T).Name + " refers to itself while it is being made.");
                }
                m_FormBeingCreated.Add(typeof(T), null);
                try
                {
                    return new T();
                }
                catch (TargetInvocationException ex) when (ex.InnerException != null)
                {
                    throw new InvalidOperationException(ex.InnerException.Message, ex.InnerException);
                }
                finally
                {
                    m_FormBeingCreated.Remove(typeof(T));
                }
            }

            /// <summary>Where a project registers forms of its own; this one has none beyond its fields.</summary>
            static partial void RegisterForms(MyForms forms);
        }
    }
}
