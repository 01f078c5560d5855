/*
 * Registers and removes the application's Windows shell integration under HKEY_CLASSES_ROOT,
 * cleans values under HKEY_CURRENT_USER, and tracks the devices connected to this form.
 * RegisterFileAssociation first runs CleanLegacyRegistry, then writes a set of class keys that
 * point at Application.ExecutablePath. WriteShellMenuEntries writes another set of keys, and
 * RemoveShellMenuEntries and DeleteContextMenuKeys delete keys; each method that completes its
 * registry work calls SHChangeNotify so Explorer reloads associations. On the device side,
 * UpdateConnectionListener hooks OnConnectionChanged to deviceManager, which queues
 * HandleDeviceConnection to update the shared devices list and refresh the buttons. Registry
 * errors are caught in every method; some are shown in a message box and the rest are discarded.
 */
using quameVik.Components;
using quameVik.Device;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System;
using System.IO;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
namespace quameVik.PkgInstaller
{
    public partial class PkgInfoForm : tbBaseGuiForm
    {
        /// <summary>
        /// Value 0x08000000, the shell's association-changed event ID, passed to SHChangeNotify so
        /// Explorer re-reads file associations after the registry changes.
        /// </summary>
        const int SHCNE_ASSOCCHANGED = 134217728;

        //打开文件方式连接对应的文件类型为我们的程序。
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RegisterFileAssociation(bool fShowMessageBox)
        {
            // Cleanup runs before the install check; CleanLegacyRegistry makes the same check
            // itself and returns early when it fails.
            CleanLegacyRegistry();
            // When the check fails nothing is written and no message box appears, even if
            // fShowMessageBox is true.
            if (!HasWelmeroInstalled())
            {
                return;
            }

            // Declared outside the try so the finally block can close whichever handle is open
            // when the method leaves by return or exception.
            RegistryKey key = null;
            try
              {
                  // Opened writable; a null result means the key is absent, so the block below
                  // builds it and its subkeys only on first registration and leaves an existing
                  // one untouched.
                  key = Registry.ClassesRoot.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(37198), true);
                  if ((key == null))
                  {
                      key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37242), RegistryKeyPermissionCheck.Default);
                      key.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(37254));
                      key.Close();
                      key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37278), RegistryKeyPermissionCheck.Default);
                      // Writes a binary value holding an empty byte array.
                      key.SetValue(ResourceStrings.StringTable.fPWJxQAdM(37322), new byte[]{}, RegistryValueKind.Binary);
                      key.Close();
                      key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37346), RegistryKeyPermissionCheck.Default);
                      key.SetValue("", Application.ExecutablePath);
                      key.Close();
                      key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37394), RegistryKeyPermissionCheck.Default);
                      key.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(37432));
                  }

                  // Closes either the key that was just created or the key opened above when it
                  // already existed.
                  key.Close();
                  try
                  {
                      // If this key is missing, key is null and GetValue throws; the inner handler
                      // absorbs that, so only this step is skipped.
                      key = Registry.ClassesRoot.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(37456), true);
                      // The default value is rewritten only when it differs; TextCompare is false,
                      // so the comparison is case-sensitive.
                      if (Operators.ConditionalCompareObjectNotEqual(key.GetValue(""), ResourceStrings.StringTable.fPWJxQAdM(37468), false))
                      {
                          key.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(37492));
                      }
                  }
                  catch(Exception exception1)
                  {
                      // SetProjectError and ClearProjectError keep the VB Err state consistent;
                      // the exception itself is dropped.
                      ProjectData.SetProjectError(exception1);
                      Exception e = exception1;
                      ProjectData.ClearProjectError();
                  }

                  // key can be null here when the inner OpenSubKey found nothing.
                  if (key != null) key.Close();
                  key = Registry.ClassesRoot.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(37516), true);
                  if ((key != null))
                  {
                      // The default value is read as a comma-separated list whose first item is a
                      // file path; an empty or missing value is left alone.
                      string value = Conversions.ToString(key.GetValue(""));
                      if ((value != null && value.Length > 0))
                      {
                          string[] packageNames = value.Split(new char[]{','});
                          // Example: "C:\old\x.exe,1" splits into "C:\old\x.exe" and "1"; if that
                          // path no longer exists, the whole value becomes the current executable
                          // path.
                          if (!File.Exists(packageNames[0]))
                          {
                              key.SetValue("", Application.ExecutablePath);
                          }
                      }
                  }
                  
                  if (key != null) key.Close();
                  // CreateSubKey opens the key if it exists, so this and the next two writes run
                  // on every call and overwrite their default values.
                  key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37564));
                  key.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(37600));

                  key.Close();
                  key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37634));
                  // The format placeholder is filled with localized text from Language.GetString.
                  key.SetValue("", string.Format(ResourceStrings.StringTable.fPWJxQAdM(37702), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(37720))));

                  key.Close();
                  key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(37760));
                  key.SetValue("", string.Format(ResourceStrings.StringTable.fPWJxQAdM(37844), Application.ExecutablePath));

                  // Keys opened earlier in this method were closed before the next was opened; this
                  // closes the last one.
                  key.Close();
                  // Runs only after every write succeeded, because any exception jumps straight to
                  // the catch below.
                  SHChangeNotify(SHCNE_ASSOCCHANGED, ShellNotifyFlags, 0, 0);
                  if (fShowMessageBox)
                  {
                      //添加成功
                      MessageBox.Show(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(37880)), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(37962)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  }
              }
              catch(Exception exception2)
              {
                  ProjectData.SetProjectError(exception2);
                  Exception exp = exception2;
                  // The error text is the localized message, a separator string and the
                  // exception's own message.
                  MessageBox.Show(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(37988)) + ResourceStrings.StringTable.fPWJxQAdM(38070) + exp.Message, Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(38082)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  ProjectData.ClearProjectError();
              }
              finally
              {
                  // A RegistryKey that was already closed can be closed again without effect, so
                  // this is reached on every path.
                  if (key != null) key.Close();
              }
        }

        //移除连接类型
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void CleanLegacyRegistry()
        {
        // Kept outside the try so the finally block can close it on every exit.
        RegistryKey key = null;
        try 
              {
                  // Returning here still runs the finally block, where key is null and is skipped.
                  if (!HasWelmeroInstalled())
                  {
                      return;
                  }

                  // Opened writable under HKEY_CURRENT_USER so a matching value can be deleted.
                  key = Registry.CurrentUser.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(38108), true);
                  // If the key is missing, temp is left null and only the first cleanup is
                  // skipped.
                  string temp = key == null ? null : ((System.String)ConvertToString(key.GetValue(ResourceStrings.StringTable.fPWJxQAdM(38240))));
                  // Each cleanup has its own try, so a missing key or value in one does not stop
                  // the others; a null temp makes ToLower throw into this handler.
                  try
                  {
                      // temp is lowercased before the prefix test, so case in the stored value
                      // does not affect the match.
                      if (temp.ToLower().StartsWith(ResourceStrings.StringTable.fPWJxQAdM(38256)))
                      {
                          key.DeleteValue(ResourceStrings.StringTable.fPWJxQAdM(38278));
                      }

                  }
                  catch(Exception exception4)
                  {
                      ProjectData.SetProjectError(exception4);
                      Exception e = exception4;
                      ProjectData.ClearProjectError();
                  }

                  try
                  {
                      // The previous handle is closed before key is reused for the next subkey.
                      if (key != null) key.Close();
                      key = Registry.CurrentUser.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(38294), true);
                      temp = Conversions.ToString(key.GetValue(ResourceStrings.StringTable.fPWJxQAdM(38448)));
                      if (temp.ToLower().StartsWith(ResourceStrings.StringTable.fPWJxQAdM(38464)))
                      {
                          key.DeleteValue(ResourceStrings.StringTable.fPWJxQAdM(38486));
                      }
                  }
                  catch(Exception exception5)
                  {
                      ProjectData.SetProjectError(exception5);
                      Exception e = exception5;
                      ProjectData.ClearProjectError();
                  }

                  try
                  {
                      if (key != null) key.Close();
                      // The third cleanup targets HKEY_CLASSES_ROOT and tests temp for null before
                      // comparing.
                      key = Registry.ClassesRoot.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(38502), true);
                      temp = Conversions.ToString(key.GetValue(ResourceStrings.StringTable.fPWJxQAdM(38546)));
                      if (temp != null && temp.ToLower().StartsWith(ResourceStrings.StringTable.fPWJxQAdM(38562)))
                      {
                          key.DeleteValue(ResourceStrings.StringTable.fPWJxQAdM(38584));
                      }
                  }
                  catch(Exception exception6)
                  {
                      ProjectData.SetProjectError(exception6);
                      Exception e = exception6;
                      ProjectData.ClearProjectError();
                  }

                  key.Close();

              }
              catch(Exception exception7)
              {
                  // Every exception is discarded, so callers get no signal when cleanup fails.
                  ProjectData.SetProjectError(exception7);
                  Exception exp = exception7;
                  ProjectData.ClearProjectError();
              }
              finally
              {
                  if (key != null) key.Close();
              }
        }

        /// <summary>
        /// Removes the shell entries, recreates one class key with a fixed default value, and
        /// notifies the shell; all of this runs only when ApkInfoForm.HasWelmero() returns true.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void RemoveShellMenuEntries()
        {
            try
              {
                  // This calls ApkInfoForm.HasWelmero, a different check from the
                  // HasWelmeroInstalled used by the registration methods.
                  if (ApkInfoForm.HasWelmero())
                  {
                      DeleteRegistrySubKey(Registry.ClassesRoot, ResourceStrings.StringTable.fPWJxQAdM(38600), false);
                      // With false, a missing key is ignored, but DeleteSubKey still throws if the
                      // key has subkeys; that exception goes to the catch and skips the remaining
                      // steps.
                      Registry.ClassesRoot.DeleteSubKey(ResourceStrings.StringTable.fPWJxQAdM(38684), false);
                      // After the removals this key is created again or reused, so it still exists
                      // with a default value.
                      RegistryKey key = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(38752));
                      key.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(38788));
                      key.Close();
                      SHChangeNotify(SHCNE_ASSOCCHANGED, ShellNotifyFlags, 0, 0);
                  }

              }
              catch(Exception exception8)
              {
                  // Unlike CleanLegacyRegistry, failures here are shown to the user.
                  ProjectData.SetProjectError(exception8);
                  Exception exp = exception8;
                  MessageBox.Show(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(38800)) + ResourceStrings.StringTable.fPWJxQAdM(38892) + exp.Message, Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(38904)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  ProjectData.ClearProjectError();
              }
        }

        //注册扩展名
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void WriteShellMenuEntries(bool fShowMessageBox)
        {
        try 
              {
                  // Opened writable; the default value is set in both branches, but each branch
                  // writes a different string.
                  RegistryKey MyReg = Registry.ClassesRoot.OpenSubKey(ResourceStrings.StringTable.fPWJxQAdM(38930), true);
                  if (MyReg == null)
                  {
                      //创建项 只有当不存在的时候 才创建
                      MyReg = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(38942), RegistryKeyPermissionCheck.Default);
                      //设置默认值
                      MyReg.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(38954));
                  }
                  else
                  {
                      //设置默认值
                      MyReg.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(38992));
                  }

                  //创建项(项，值)
                  MyReg.Close();
                  // CreateSubKey reuses existing keys, so repeated calls overwrite these default
                  // values.
                  MyReg = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(39030));
                  //设置默认值
                  MyReg.SetValue("", Application.ExecutablePath);

                  MyReg.Close();
                  MyReg = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(39092));
                  MyReg.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(39142));
                  MyReg.Close();
                  MyReg = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(39176));
                  MyReg.SetValue("", ResourceStrings.StringTable.fPWJxQAdM(39258));
                  MyReg.Close();
                  MyReg = Registry.ClassesRoot.CreateSubKey(ResourceStrings.StringTable.fPWJxQAdM(39274));
                  // The command text is built by formatting the executable path into a template
                  // string.
                  MyReg.SetValue("", string.Format(ResourceStrings.StringTable.fPWJxQAdM(39372), Application.ExecutablePath));
                  MyReg.Close();
                  // Reached only when every write above succeeded.
                  SHChangeNotify(SHCNE_ASSOCCHANGED, ShellNotifyFlags, 0, 0);

                  if (fShowMessageBox)
                  {
                      // These message texts come straight from the string table and are not passed
                      // through Language.GetString.
                      MessageBox.Show(ResourceStrings.StringTable.fPWJxQAdM(39408), ResourceStrings.StringTable.fPWJxQAdM(39506), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  }
              }
              catch(Exception exception9)
              {
                  ProjectData.SetProjectError(exception9);
                  Exception exp = exception9;
                  MessageBox.Show(ResourceStrings.StringTable.fPWJxQAdM(39518) + exp.Message, ResourceStrings.StringTable.fPWJxQAdM(39552), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  ProjectData.ClearProjectError();
              }
        }

        //取消注册扩展名
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void DeleteContextMenuKeys()
        {
            try
              {
                  // All three deletions pass false, so keys that are already gone do not raise an
                  // error.
                  DeleteRegistrySubKey(Registry.ClassesRoot, ResourceStrings.StringTable.fPWJxQAdM(39564), false);
                  Registry.ClassesRoot.DeleteSubKey(ResourceStrings.StringTable.fPWJxQAdM(39662), false);
                  Registry.ClassesRoot.DeleteSubKey(ResourceStrings.StringTable.fPWJxQAdM(39744), false);
                  // The shell is notified only when all three deletions succeed.
                  SHChangeNotify(SHCNE_ASSOCCHANGED, ShellNotifyFlags, 0, 0);
              }
              catch(Exception exception10)
              {
                  ProjectData.SetProjectError(exception10);
                  Exception exp = exception10;
                  // The message text comes from GetExceptionMessage rather than exp.Message.
                  MessageBox.Show(ResourceStrings.StringTable.fPWJxQAdM(39794) + (string)GetExceptionMessage(exp), ResourceStrings.StringTable.fPWJxQAdM(39862), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                  ProjectData.ClearProjectError();
              }
        }

       
        //移动设备连接
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void UpdateConnectionListener()
        {
            // Removing the handler before adding it keeps exactly one subscription when this
            // method runs more than once; removing a handler that is not attached has no effect.
            deviceManager.ConnectionChanged -= new EventHandler<ConnectionChangedEventArgs>(OnConnectionChanged);
            deviceManager.ConnectionChanged += new EventHandler<ConnectionChangedEventArgs>(OnConnectionChanged);
            // Listening starts after the handler is attached, so the first event is not missed.
            deviceManager.StartListen();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void OnConnectionChanged(object sender, ConnectionChangedEventArgs e)
        {
            // The event can arrive before the form's handle exists; pending events are processed
            // until IsControlHandleCreated reports true, and only then is the handler queued.
            while (!IsControlHandleCreated(this))
            {
                ProcessPendingEvents();
            }
            // HandleDeviceConnection is queued through BeginControlInvoke with the original sender
            // and arguments.
            BeginControlInvoke(this, new ConnectionChangedHandler(HandleDeviceConnection), new object[]{RuntimeHelpers.GetObjectValue(sender),e});
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private void HandleDeviceConnection(object sender, ConnectionChangedEventArgs e)
        {
            try
            {
                // A connect event adds the device without checking for duplicates, so a device
                // reported twice appears twice.
                if ((e.Action == DeviceAction.kConnected))
                {
                    devices.Add(e.Device);
                    RefreshDeviceButtons();
                }
                else if ((e.Action == DeviceAction.kDisConnected))
                {
                    // A disconnect removes only the first entry whose Identifier matches exactly,
                    // since TextCompare is false.
                    foreach (iPhoneDevice iphone in devices)
                    {
                        if (Operators.CompareString(iphone.Identifier, e.Device.Identifier, false) == 0)
                        {
                            devices.Remove(iphone);
                            // Leaving the loop right after Remove stops the enumeration from
                            // continuing over the changed collection.
                            break;
                        }
                    }

                    // The buttons are refreshed even when no matching device was found.
                    RefreshDeviceButtons();
                }
            }
            catch(Exception exception11)
            {
                // Any failure while updating the list or the buttons is discarded.
                ProjectData.SetProjectError(exception11);
                Exception e1 = exception11;
                ProjectData.ClearProjectError();
            }
        }
    }
}
