using Android;
using quameVik.Android;
using quameVik.Components;
using quameVik.CoreFoundation;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;

namespace quameVik.PkgInstaller
{
	public partial class ApkInfoForm : tbBaseGuiForm
	{
		private void ShowPackageInfo(PackageInfo oneIPA, bool simpleView = false)
		{
			this.currentPackage = oneIPA;
			if (this.currentPackage == null)
			{
				return;
			}

			if (simpleView)
			{
				if (FileExists(GetAppIconUrl(this.currentPackage)))
				{
					this.pic_iconSmall.Image = (Image)LoadPngImage(this.currentPackage.AppIconUrl);
				}
				else
				{
					((PictureBox)GetIconSmallPictureBox(this)).Image = (Image)My.Resources.Resources.app_icon_noapp;
				}
				this.labIPAName.Text = (string)GetPackageName(this.currentPackage);
				((Label)GetVersionValueLabel(this)).Text = this.currentPackage.Version;
				this.lblSizeValue.Text = (string)GetFileSizeDisplay(this.currentPackage);
				this.lblTypeValue.Text = (string)GetGenreTextById(SoftManageDB.GetInstance(), GetPackageGenreId(this.currentPackage), this.Language.CurrentLanguage);
				this.lblArtistNameValue.Text = this.currentPackage.ArtistName;
				((Label)GetByerValueLabel(this)).Text = (string)GetAppleId(this.currentPackage);
				((Label)GetDeviceTypeValueLabel(this)).Text = this.GetDeviceFamilyText(GetPackageDeviceFamily(this.currentPackage));
				if (!string.IsNullOrEmpty(this.currentPackage.MinimumOSVersion))
				{
					this.lblMinOSVersionValue.Text = string.Format(this.Language.GetString(global::ResourceStrings.StringTable.fPWJxQAdM(10298)), GetMinimumOsVersion(this.currentPackage));
				}
				else
				{
					((Label)GetMinOSVersionValueLabel(this)).Text = (string)GetLanguageString(this.Language, global::ResourceStrings.StringTable.fPWJxQAdM(10256));
				}

				SetRichTextBoxText(GetPermissionMulTextBox(this), "");
				foreach (string permission in this.currentPackage.Permissions)
				{
					string pPermissionTipInfo = (string)GetPermissionDescription(permission);
					if (IsNullOrEmptyText(pPermissionTipInfo))
					{
						continue;
					}
					tbRichTextBox rtb = (tbRichTextBox)GetPermissionMulTextBox(this);
					((RichTextBox)rtb).Text = (string)ConcatFourStrings(((RichTextBox)rtb).Text, global::ResourceStrings.StringTable.fPWJxQAdM(10354), GetPermissionDescription(permission), global::ResourceStrings.StringTable.fPWJxQAdM(10362));
				}
				return;
			}

			if (this.currentPackage.iTunesArtwork != null)
			{
				SetPictureBoxImage(this.pic_iconLarge, this.currentPackage.iTunesArtwork);
			}
			else if (!FileExists(this.currentPackage.AppIconUrl))
			{
				SetPictureBoxImage(GetPicIconLarge(this), GetNoAppIcon());
			}
			else
			{
				SetPictureBoxImage(this.pic_iconLarge, quameVik.CoreFoundation.iPhonePNG.ImageFromFile(this.currentPackage.AppIconUrl));
			}

			this.labIPAName1.Text = (string)GetPackageName(this.currentPackage);
			((Label)GetVersionValue1Label(this)).Text = this.currentPackage.Version;
			this.lblSizeValue1.Text = this.currentPackage.FileSizeDisplay;
			this.lblTypeValue1.Text = ((SoftManageDB)GetSoftManageDb()).Get_GenreText_by_GenreId((string)GetPackageGenreId(this.currentPackage), this.Language.CurrentLanguage);
			SetLabelText(this.lblArtistNameValue1, this.currentPackage.ArtistName);
			this.lblByerValue1.Text = this.currentPackage.AppleId;
			SetLabelText(this.lblDeviceTypeValue1, GetDeviceFamilyText(this, GetPackageDeviceFamily(this.currentPackage)));
			if (IsNullOrEmptyText(this.currentPackage.MinimumOSVersion))
			{
				SetLabelText(GetLblMinOSVersionValue1(this), this.Language.GetString(global::ResourceStrings.StringTable.fPWJxQAdM(10086)));
			}
			else
			{
				this.lblMinOSVersionValue1.Text = string.Format(this.Language.GetString(global::ResourceStrings.StringTable.fPWJxQAdM(10128)), (object)this.currentPackage.MinimumOSVersion);
			}

			this.pic_iconSmall.Image = (Image)this.LoadIconThumbnail(this.currentPackage);
			((Label)GetIpaNameLabel(this)).Text = this.currentPackage.Name;
			SetLabelText(GetVersionValueLabel(this), this.currentPackage.Version);
			this.lblSizeValue.Text = this.currentPackage.FileSizeDisplay;
			this.lblTypeValue.Text = ((SoftManageDB)GetSoftManageDb()).Get_GenreText_by_GenreId(this.currentPackage.GenreId, this.Language.CurrentLanguage);
			this.lblArtistNameValue.Text = (string)GetArtistName(this.currentPackage);
			SetLabelText(GetByerValueLabel(this), this.currentPackage.AppleId);
			this.lblDeviceTypeValue.Text = (string)GetDeviceFamilyText(this, this.currentPackage.UIDeviceFamily);
			this.lblMinOSVersionValue.Text = string.Format((string)GetLanguageString(this.Language, global::ResourceStrings.StringTable.fPWJxQAdM(10184)), (object)this.currentPackage.MinimumOSVersion);

			SetRichTextBoxText(this.txtPermission, "");
			foreach (string permission in this.currentPackage.Permissions)
			{
				string pPermissionTipInfo = AndroidAppPermissionTranslator.PermissonDesp(permission);
				if (string.IsNullOrEmpty(pPermissionTipInfo))
				{
					continue;
				}
				tbRichTextBox rtb = (tbRichTextBox)GetTxtPermission(this);
				SetRichTextBoxText(rtb, ConcatFourStrings(GetRichTextContent(rtb), global::ResourceStrings.StringTable.fPWJxQAdM(10240), GetPermissionDescription(permission), global::ResourceStrings.StringTable.fPWJxQAdM(10248)));
			}
		}

		private object LoadIconThumbnail(PackageInfo oneIPAInfo)
		{
			Image IconImg08_Resized = oneIPAInfo.AppIconOriginal;
			if (IconImg08_Resized != null)
			{
				return IconImg08_Resized;
			}

			Image IconImg08 = (Image)GetITunesArtwork(oneIPAInfo);
			if (IconImg08 == null)
			{
				IconImg08 = (Image)GetNoAppIcon();
			}
			if (IconImg08 == null)
			{
				return IconImg08_Resized;
			}

			IconImg08_Resized = (Image)GetThumbnail(IconImg08, new Size(75, 75));
			SetAppIconOriginal(oneIPAInfo, IconImg08_Resized);
			// The artwork stays, for the detail panel draws it.
			return IconImg08_Resized;
		}

		private string GetDeviceFamilyText(UIDeviceFamily family)
		{
			switch (family)
			{
				case UIDeviceFamily.Unknown:
					return this.Language.GetString(global::ResourceStrings.StringTable.fPWJxQAdM(10468));
				case UIDeviceFamily.Universal:
					return global::ResourceStrings.StringTable.fPWJxQAdM(10420);
				case UIDeviceFamily.iPhone:
					return global::ResourceStrings.StringTable.fPWJxQAdM(10382);
				case UIDeviceFamily.iPad:
					return global::ResourceStrings.StringTable.fPWJxQAdM(10370);
				default:
					return "";
			}
		}

		private string GetDeviceDisplayName(AndroidDevice device)
		{
			return (string)GetProductType(device);
		}

		private string GetPackageDisplayName(PackageInfo onePKG)
		{
			string retText;
			if (GetStringLength(((string)GetPackageName(onePKG)).Trim()) > 0)
			{
				retText = (string)GetPackageName(onePKG);
			}
			else
			{
				retText = Path.GetFileNameWithoutExtension(onePKG.PackagePath);
			}
			retText = (string)ConcatStrings(retText, FormatString(global::ResourceStrings.StringTable.fPWJxQAdM(10510), onePKG.Version));
			return retText;
		}

		private void StartInstallThread()
		{
			if (this.installThread != null && (GetThreadState(this.installThread) & ThreadState.Stopped) != ThreadState.Stopped)
			{
				return;
			}

			((Control)GetPbOneIpaProcess(this)).Visible = true;
			this.pbOneIPAProcess.BringToFront();
			this.installThread = new Thread(new ThreadStart(this.ProcessDeviceQueue));
			Thread thread = this.installThread;
			thread.IsBackground = true;
			StartThread(thread);
		}

		private void ProcessDeviceQueue()
		{
			this.processingDone = false;
			SetLoadingState(this, false);
			try
			{
				while (this.installQueue.Count > 0)
				{
					AndroidDevice device = this.installQueue.Dequeue();
					this.currentDevice = device;
					if (device != null && device.IsConnected)
					{
						this.SetRowsWaitingForInstall();
						this.UpdateDeviceStatus(device, false);
						bool success = true;
						IEnumerator rows = (IEnumerator)GetItemEnumerator(this.deviceGrid.Rows);
						try
						{
							while (rows.MoveNext())
							{
								DataGridViewRow row = (DataGridViewRow)rows.Current;
								success = this.InstallPackageRow(row, device) && success;
								this.hasRowErrors = !success;
							}
						}
						finally
						{
							IDisposable disposable = rows as IDisposable;
							if (disposable != null)
							{
								disposable.Dispose();
							}
						}
						if (success)
						{
							this.deviceNames.Add((string)GetSerialNumber(device));
						}
						this.UpdateDeviceStatus(device, true);
						this.currentDeviceIndex = -1;
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			finally
			{
				this.SetDeviceButtonsEnabled(true);
			}
			this.processingDone = true;
			ResetInstallState(this);
		}

		private void StartRowThread()
		{
			if (!this.processingDone)
			{
				return;
			}

			DataGridViewRow row = (DataGridViewRow)GetGridRowAt(GetGridRows(this.deviceGrid), checked(this.deviceGrid.Rows.Count - 1));
			lock (this.pendingRows)
			{
				this.pendingRows.Enqueue(row);
			}
			if (this.rowThread != null && (this.rowThread.ThreadState & ThreadState.Stopped) != ThreadState.Stopped)
			{
				return;
			}

			this.rowThread = new Thread(new ThreadStart(this.ProcessPendingRows));
			Thread thread = this.rowThread;
			thread.IsBackground = true;
			thread.Start();
		}

		private void ProcessPendingRows()
		{
			SetLoadingState(this, false);
			try
			{
				AndroidDevice device = this.currentDevice;
				if (device != null && device.IsConnected)
				{
					this.UpdateDeviceStatus(device, false);
					bool success = true;
					while (GetQueueCount(this.pendingRows) > 0)
					{
						DataGridViewRow row;
						lock (this.pendingRows)
						{
							row = this.pendingRows.Dequeue();
						}
						success = this.InstallPackageRow(row, device) && success;
					}
					if (success)
					{
						this.deviceNames.Add((string)GetSerialNumber(device));
					}
					this.UpdateDeviceStatus(device, true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ClearLastProjectError();
			}
			finally
			{
				this.SetDeviceButtonsEnabled(true);
			}
			this.RefreshDeviceButtons();
			this.currentDeviceIndex = -1;
		}
	}
}
