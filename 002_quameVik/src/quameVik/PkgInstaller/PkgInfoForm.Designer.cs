using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using global::Microsoft.VisualBasic.CompilerServices;
using quameVik.Components;
using quameVik.CoreFoundation;
using quameVik.Device;

namespace quameVik.PkgInstaller
{
	public partial class PkgInfoForm : global::quameVik.Components.tbBaseGuiForm
	{
		private void RunInstallQueue()
		{
			DataGridViewRow dataGridViewRow = null;
			IEnumerator enumerator = null;
			isFinished = false;
			SetDeviceButtonsEnabled(false);
			try
			{
				while (pendingDevices.Count > 0)
				{
					iPhoneDevice device = pendingDevices.Dequeue();
					currentDevice = device;
					if (device != null && device.IsConnected)
					{
						PrepareDevice(device);
						SetRowsWaitingForInstall();
						ShowInstallDevice(device, false);
						bool flag = true;
						try
						{
							enumerator = ((IEnumerable)packageGrid.Rows).GetEnumerator();
							while (enumerator.MoveNext())
							{
								dataGridViewRow = (DataGridViewRow)enumerator.Current;
								flag &= InstallPackageRow(dataGridViewRow, device);
							}
						}
						finally
						{
							if (enumerator is IDisposable)
							{
								(enumerator as IDisposable).Dispose();
							}
						}
						if (flag)
						{
							installedIdentifiers.Add(device.Identifier);
						}
						ShowInstallDevice(device, true);
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ClearPendingError();
			}
			finally
			{
				SetDeviceButtonsEnabled(true);
			}
			isFinished = true;
			currentRowIndex = -1;
			RefreshDeviceButtonsOf(this);
		}

		private void EnsureWorkerRunning()
		{
			if (!isFinished)
			{
				return;
			}
			DataGridViewRow dataGridViewRow = packageGrid.Rows[checked(packageGrid.Rows.Count - 1)];
			lock (pendingRows)
			{
				pendingRows.Enqueue(dataGridViewRow);
			}
			if (workerThread2 == null || (workerThread2.ThreadState & ThreadState.Stopped) == ThreadState.Stopped)
			{
				workerThread2 = new Thread(new ThreadStart(InstallPendingRows));
				Thread thread = workerThread2;
				thread.IsBackground = true;
				thread.Start();
			}
		}

		private void InstallPendingRows()
		{
			SetDeviceButtonsEnabled(false);
			try
			{
				iPhoneDevice device = currentDevice;
				if (device != null && device.IsConnected)
				{
					PrepareDevice(device);
					ShowInstallDevice(device, false);
					bool flag = true;
					while (pendingRows.Count > 0)
					{
						DataGridViewRow dataGridViewRow;
						lock (pendingRows)
						{
							dataGridViewRow = pendingRows.Dequeue();
						}
						flag &= InstallPackageRow(dataGridViewRow, device);
					}
					if (flag)
					{
						installedIdentifiers.Add(device.Identifier);
					}
					ShowInstallDevice(device, true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			finally
			{
				SetDeviceButtonsEnabled(true);
			}
			currentRowIndex = -1;
			RefreshDeviceButtons();
		}

		private bool InstallPackageRow(DataGridViewRow row, iPhoneDevice device)
		{
			bool result = true;
			currentRowIndex = row.Index;
			if (row.Tag == null)
			{
				currentRow = null;
				return result;
			}
			currentRow = (tbDataGridViewRow)(object)row;
			PackageInfo packageInfo = (PackageInfo)row.Tag;
			if (packageInfo.PackagePath.Length <= 0)
			{
				currentRow = null;
				return result;
			}
			// text is set only when the package does not fit the device; its words may be empty.
			string text = null;
			if (((string)GetIdentifier(packageInfo)).Length > 0)
			{
				if (IsDeviceSupported(this, GetUiDeviceFamily(packageInfo), device))
				{
					if (Conversions.ToBoolean(Operators.NotObject(CheckMinimumVersion((string)GetMinimumOSVersion(packageInfo), device))))
					{
						text = string.Format(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(40906)), GetMinimumOSVersion(packageInfo));
					}
				}
				else
				{
					text = (string)FormatString(GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(40826)), GetDeviceFamilyText(packageInfo.UIDeviceFamily));
				}
			}
			tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
			if (text != null)
			{
				if (progressCell.tbIsWaiting)
				{
					progressCell.tbIsWaiting = false;
				}
				progressCell.tbInstallFailedText = text;
				SetToolTipText(progressCell, text);
				row.Cells[colStatus.Index].Value = GetInstallErrorImage();
				((Label)GetInstallDeviceInfo1Label(this)).Text = text;
				BringControlToFront(GetInstallDeviceInfo1Label(this));
				SetLabelText(GetInstallMessageLabel(this), "");
				isInstalling = false;
				currentRow = null;
				return false;
			}
			ShowInstallingPackage(device, packageInfo);
			SetToolTipText(progressCell, "");
			if (!InstallOnDevice(device, GetPackagePath(packageInfo), new InstallApplicationEventHandler(OnInstallApplicationProgress), new DataTransferEventHandler(OnDataTransferProgress), null, null, GetCrakedInfo(packageInfo) != CrakedInfo.Craked))
			{
				result = false;
			}
			currentRow = null;
			return result;
		}

		private void OnInstallApplicationProgress(object sender, InstallApplicationEventArgs e)
		{
			if (IsDisposed)
			{
				return;
			}
			if (InvokeRequired)
			{
				Invoke(new InstallProgressDelegate(OnInstallApplicationProgress), new object[] { RuntimeHelpers.GetObjectValue(sender), e });
				return;
			}
			DataGridViewRow dataGridViewRow = packageGrid.Rows[currentRowIndex];
			currentRow = (tbDataGridViewRow)(object)dataGridViewRow;
			if (dataGridViewRow == null)
			{
				return;
			}
			switch (e.InstallProgress)
			{
			case InstallProgress.CheckCPUArchitecture:
				SetRowState(RowStage.cancelDownloading, null, dataGridViewRow, "");
				lblInstallMessageRight.Text = Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41048));
				HidePicture(pbProgress);
				break;
			case InstallProgress.CopyApp:
				SetRowState(RowStage.Install, null, dataGridViewRow, "");
				((Label)GetInstallMessageLabel(this)).Text = (string)GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41100));
				((Control)GetProgressBar(this)).SendToBack();
				break;
			case InstallProgress.VerifyApp:
				SetRowState(RowStage.CancelInstalling, null, dataGridViewRow, "");
				SetLabelText(lblInstallMessageRight, Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41144)));
				ShowPicture(pbProgress);
				BringControlToFront(pbProgress);
				break;
			case InstallProgress.InstallSuccessed:
				SetRowState(RowStage.InstallSuccess, null, dataGridViewRow, "");
				dataGridViewRow.Cells[colStatus.Index].Value = quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_Successed;
				SetLabelText(lblInstallMessageRight, Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41204)));
				SetBarPlayValue(GetPackageProgressBar(this), 100);
				pbProgress.SendToBack();
				currentRow = null;
				break;
			case InstallProgress.InstallFailed:
				{
					isInstalling = false;
					string text = (string)ConcatTwoStrings(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41254)), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41318)));
					long errorCode = GetErrorCode(e);
					switch (errorCode)
					{
					case -1061010L:
						text = (string)ConcatTwoStrings(text, GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41514)));
						break;
					case -1061003L:
						text = (string)ConcatTwoStrings(text, GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41570)));
						break;
					case -1061002L:
						text = string.Concat(text, (string)GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41466)));
						break;
					case -1061001L:
						text = (string)ConcatTwoStrings(text, GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41412)));
						break;
					case -1061000L:
						text = (string)ConcatTwoStrings(text, Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(41360)));
						break;
					default:
						text = string.Concat(text, (string)GetErrorMessage(e));
						break;
					}
					SetRowState(RowStage.InstallFailed, null, dataGridViewRow, text);
					dataGridViewRow.Cells[colStatus.Index].Value = quameVik.PkgInstaller.My.Resources.Resources.PkgInstall_installError;
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)dataGridViewRow.Cells[colProgress.Index];
					progressCell.tbIsWaiting = false;
					progressCell.tbInstallFailedText = text;
					SetToolTipText(progressCell, text);
					SetLabelText(lblInstallDeviceInfo1, text);
					((Label)GetInstallMessageLabel(this)).Text = "";
					((PictureBox)GetStatusIcon(this)).Image = (global::System.Drawing.Image)quameVik.PkgInstaller.My.Resources.Resources.ipaInstall_installError_big;
					HidePicture(pbProgress);
					currentRow = null;
					break;
				}
			}
		}

		private void OnDataTransferProgress(DataTransferEventArgs e)
		{
			if (IsDisposed)
			{
				return;
			}
			if (InvokeRequired)
			{
				Invoke(new DataTransferDelegate(OnDataTransferProgress), new object[] { e });
				return;
			}
			DataGridView grid = packageGrid;
			if (grid == null)
			{
				return;
			}
			DataGridViewRow dataGridViewRow = grid.Rows[currentRowIndex];
			if (dataGridViewRow == null)
			{
				return;
			}
			int percent = lastProgressPercent;
			if (((string)ToLowerString(e.FileOnPC)).Contains(ResourceStrings.StringTable.fPWJxQAdM(41682)))
			{
				if (e.Success)
				{
					bytesTransferred = checked(bytesTransferred + 1);
					if (totalFileCount == 0)
					{
						int position = global::Microsoft.VisualBasic.Strings.InStrRev(e.FileOnPC, ResourceStrings.StringTable.fPWJxQAdM(41696));
						if (position > 0)
						{
							string folder = global::Microsoft.VisualBasic.Strings.Mid(e.FileOnPC, 1, checked(position + 3));
							totalFileCount = global::Microsoft.VisualBasic.FileIO.FileSystem.GetFiles(folder, global::Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories).Count;
						}
					}
					if (totalFileCount != 0)
					{
						percent = checked(bytesTransferred * 100) / totalFileCount;
					}
					else
					{
						percent = 0;
					}
				}
			}
			else if (e.FileSize != 0L)
			{
				percent = checked((int)(GetTransferredSize(e) * 100L / GetFileSize(e)));
			}
			else
			{
				percent = 0;
			}
			if (lastProgressPercent != percent)
			{
				SetRowProgress(dataGridViewRow, percent, "");
				lastProgressPercent = percent;
				SetBarPlayValue(GetPackageProgressBar(this), percent);
			}
			if (percent >= 100)
			{
				SetRowProgress(dataGridViewRow, -1, "");
			}
		}

		private void SetRowState(RowStage stage, tbDataGridViewButtonCell buttonCell, DataGridViewRow row = null, string message = "")
		{
			switch (stage)
			{
			case RowStage.Downloading:
				if (row == null)
				{
					return;
				}
				SetRowProgress(row, -2, (string)GetLocalizedString(Language, ResourceStrings.StringTable.fPWJxQAdM(41710)));
				break;
			case RowStage.cancelDownloading:
				{
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
					progressCell.tbIsWaiting = true;
					break;
				}
			case RowStage.Install:
				{
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
					if (progressCell != null)
					{
						progressCell.tbIsWaiting = false;
					}
					break;
				}
			case RowStage.CancelInstalling:
				{
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
					progressCell.tbIsWaiting = true;
					break;
				}
			case RowStage.InstallSuccess:
				{
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
					progressCell.tbIsWaiting = false;
					break;
				}
			case RowStage.InstallFailed:
				{
					tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
					if (progressCell.tbIsWaiting)
					{
						progressCell.tbIsWaiting = false;
					}
					if (message.Length > 0)
					{
						progressCell.tbInstallFailedText = message;
					}
					break;
				}
			}
		}

		private void SetRowProgress(DataGridViewRow row, int value, string text = "")
		{
			tbDataGridViewProgressCell progressCell = (tbDataGridViewProgressCell)row.Cells[colProgress.Index];
			if (progressCell != null)
			{
				UpdateProgressCell(progressCell, value, text);
			}
		}
	}
}
