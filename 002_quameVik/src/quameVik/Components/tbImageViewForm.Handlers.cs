/*
 * Implements the image viewer's toolbar and thumbnail handlers. The handlers localize button
 * texts, move the selection through the thumbnail list with wrap-around, and show image size and
 * zoom in the status buttons. Rotations work on displayImage, which is first detached from
 * originalImage so the original bitmap is never turned. Save and select actions either save
 * locally or raise events that carry an image to subscribers.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.CoreFoundation;
using StringTable = ResourceStrings.StringTable;

namespace quameVik.Components
{
	public partial class tbImageViewForm : Form
    {
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateToolBarTexts()
		{
			// With no language loaded, the method returns at once and every button keeps the text
			// it already had.
			if (Language == null)
			{
				return;
			}
			PrevButton.tbToolTip = (string)GetLanguageText(Language, StringTable.GetString(108018));
			UpdateButtonText(NextButton, Language.GetString(StringTable.GetString(108094)));
			UpdateButtonText(OriginalSizeButton, GetLanguageText(Language, StringTable.GetString(108162)));
			UpdateButtonText(RotateLeftButton, Language.GetString(StringTable.GetString(108244)));
			UpdateButtonText(SaveButton, GetLanguageText(Language, StringTable.GetString(108324)));
			SuitSizeButton.tbToolTip = Language.GetString(StringTable.GetString(108354));
			UpdateButtonText(ActualSizeButton, Language.GetString(StringTable.GetString(108430)));
			EditButton.tbToolTip = (string)GetLanguageText(Language, StringTable.GetString(108506));
			ZoomInButton.tbToolTip = Language.GetString(StringTable.GetString(108546));
			UpdateButtonText(ZoomOutButton, GetLanguageText(Language, StringTable.GetString(108598)));
			UpdateButtonText(ScreenshotButton, Language.GetString(StringTable.GetString(108652)));
			LightButton.tbToolTip = Language.GetString(StringTable.GetString(108706));
			// For zh_CN the localized text is used as is; for other languages a localized format
			// string is filled with a second table entry.
			SinaShareButton.tbToolTip = (string)ToText(ChooseValue(Folder.LangType == LanguageType.zh_CN, GetLanguageText(Language, StringTable.GetString(108786)), string.Format(Language.GetString(StringTable.GetString(108832)), StringTable.GetString(108874))));
			// Interaction.IIf evaluates both branches before choosing, so both the plain text and
			// the formatted text are always built.
			UpdateButtonText(MicroblogButton, Conversions.ToString(Interaction.IIf(GetLanguageType() == LanguageType.zh_CN, Language.GetString(StringTable.GetString(108894)), FormatText(Language.GetString(StringTable.GetString(108952)), StringTable.GetString(108994)))));
			UpdateButtonText(ShareButton, Conversions.ToString(Interaction.IIf(GetLanguageType() == LanguageType.zh_CN, Language.GetString(StringTable.GetString(109012)), string.Format(Language.GetString(StringTable.GetString(109058)), StringTable.GetString(109100)))));
			UpdateButtonText(MicroblogShareButton, Conversions.ToString(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, Language.GetString(StringTable.GetString(109120)), string.Format(Language.GetString(StringTable.GetString(109178)), StringTable.GetString(109220)))));
			rotateTooltip = (string)CombineText(GetLanguageText(Language, StringTable.GetString(109238)), Language.GetString(StringTable.GetString(109316)));
			zoomTooltip = Language.GetString(StringTable.GetString(109358));
			ShareSecondaryButton.tbToolTip = Language.GetString(StringTable.GetString(109444));
			UpdateButtonText(RotateRightButton, Language.GetString(StringTable.GetString(109500)));
			// Only these three kinds relabel UploadButton; any other MainButtonKind leaves its
			// text unchanged.
			switch (MainButtonKind)
			{
			case MainButtonType.DownloadToDevice:
				AssignButtonText(UploadButton, GetLanguageText(Language, StringTable.GetString(109614)));
				break;
			case MainButtonType.Export:
				AssignButtonText(UploadButton, GetLanguageText(Language, StringTable.GetString(109558)));
				break;
			case MainButtonType.Delete:
				UploadButton.tbText = (string)GetLanguageText(Language, StringTable.GetString(109666));
				break;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SelectCurrentThumbnail(object a, EventArgs b)
		{
			// The value stays -1 when the image key is empty, so nothing is selected, but the view
			// is still refreshed below.
			int num = -1;
			if (((string)GetImageKey(this)).Length > 0)
			{
				if (lvwThumbnail.Items.ContainsKey((string)GetImageKey(this)))
				{
					num = GetItemIndex(((System.Windows.Forms.ListView.ListViewItemCollection)GetItems(lvwThumbnail))[(string)GetImageKey(this)]);
				}
				else
				{
					// A key that is not in the list falls back to the first thumbnail, so the view
					// always lands on a real item.
					num = 0;
				}
			}
			if (num >= 0)
			{
				lvwThumbnail.Items[num].EnsureVisible();
				lvwThumbnail.Items[num].Selected = true;
				// Tells the list that its scroll position changed after EnsureVisible may have
				// scrolled it.
				lvwThumbnail.SetScrollChanged();
			}
			RefreshView(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateStatusText()
		{
			// With no image shown, only the info text is cleared; StatusButton keeps its last
			// text.
			if (displayImage == null)
			{
				AssignButtonText(InfoButton, "");
				InfoButton.tbText = "";
				return;
			}
			if (((System.Windows.Forms.ListView.SelectedListViewItemCollection)GetSelectedItems(GetThumbnailView(this))).Count > 0)
			{
				InfoButton.tbText = string.Format(SaveMessage + StringTable.GetString(109742), ((ListViewItem)GetSelectedItemAt(lvwThumbnail.SelectedItems, 0)).Name);
			}
			else
			{
				InfoButton.tbText = "";
			}
			// The zoom is shown as a rounded percentage, so a zoomFactor of 0.756 gives 75.6 and
			// shows 76; the checked cast throws OverflowException if the value leaves the int
			// range.
			StatusButton.tbText = string.Format(StatusFormat + StringTable.GetString(109752), displayImage.Width, displayImage.Height, StringTable.GetString(109794), checked((int)System.Math.Round((double)(zoomFactor * 100f))));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleSaveCopyClick(object a, EventArgs b)
		{
			if (displayImage != null)
			{
				// The save works on a clone, which is disposed afterwards, so displayImage stays
				// usable.
				System.Drawing.Image image = (System.Drawing.Image)CloneImage(displayImage);
				SaveImage(image);
				image.Dispose();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleLoadClick(object a, EventArgs b)
		{
			LoadCurrentImage(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleNextClick(object a, EventArgs b)
		{
			SelectNextThumbnail();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RotateRight(object a, EventArgs b)
		{
			// The angle is kept in the range 0 to 270 in steps of 90, so 270 + 90 becomes 0.
			rotationAngle = checked(rotationAngle + 90) % 360;
			RotateImage();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RotateLeft(object a, EventArgs b)
		{
			// Adding 270 is a quarter turn back without going negative, so 0 becomes 270 and 90
			// becomes 0.
			rotationAngle = checked(rotationAngle + 270) % 360;
			ApplyRotation();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleRotateClick(object a, EventArgs b)
		{
			RotateImage();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleFitClick(object a, EventArgs b)
		{
			FitImage(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleZoomInClick(object a, EventArgs b)
		{
			ZoomIn(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleZoomOutClick(object a, EventArgs b)
		{
			ZoomOut();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleInfoClick(object a, EventArgs b)
		{
			ShowInfo();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleActionClick(object a, EventArgs b)
		{
			PerformAction(this);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleRefreshClick(object a, EventArgs b)
		{
			RefreshImage();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleCloseClick(object a, EventArgs b)
		{
			CloseViewer();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RaiseImageSelected(object a, EventArgs b)
		{
			// Copying the delegate to a local first means a subscriber removed between the null
			// check and Invoke cannot cause a NullReferenceException.
			EventHandler<ImageEventArgs> eventHandler = imageSelected;
			if (eventHandler != null)
			{
				// Each subscriber gets its own clone of the original image. The sender must be a
				// tbToolBarButton, whose tbTag goes into the event arguments.
				eventHandler.Invoke(this, new ImageEventArgs((System.Drawing.Image)originalImage.Clone(), RuntimeHelpers.GetObjectValue(((tbToolBarButton)a).tbTag)));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RaiseImageSaveRequested()
		{
			// In DownloadToPC mode the image is saved directly and no event is raised.
			if (MainButtonKind == MainButtonType.DownloadToPC)
			{
				SaveImage(null);
				return;
			}
			EventHandler<ImageEventArgs> eventHandler = imageSaveRequested;
			if (eventHandler != null)
			{
				eventHandler.Invoke(this, new ImageEventArgs((System.Drawing.Image)GetCurrentImage(this)));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void HandleSaveClick(object a, EventArgs b)
		{
			RaiseImageSaveRequested();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void UpdateCursorHitTest(object a, EventArgs b)
		{
			// The save request is raised only when the last mouse position is outside both the
			// previous and the next areas.
			if (!previousArea.Contains(lastMousePosition) && !nextArea.Contains(lastMousePosition))
			{
				RaiseImageSaveRequested();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ToggleLightCheck(object a, EventArgs b)
		{
			LightCheck=!LightCheck;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SelectPreviousThumbnail()
		{
			ListViewItem listViewItem = null;
			if (((tbListView)GetThumbnailView(this)).Items.Count > 0)
			{
				int num = 0;
				// With nothing selected, the first thumbnail is chosen.
				if (GetSelectedCount(((System.Windows.Forms.ListView)GetThumbnailView(this)).SelectedItems) == 0)
				{
					num = 0;
				}
				else
				{
					num = ((ListViewItem)GetSelectedItemAt(((System.Windows.Forms.ListView)GetThumbnailView(this)).SelectedItems, 0)).Index;
					num = checked(num - 1);
					// Stepping back from the first item wraps to the last, so with 5 items index 0
					// becomes 4.
					if (num == -1)
					{
						num = checked(GetItemCount(lvwThumbnail.Items) - 1);
					}
				}
				listViewItem = (ListViewItem)GetItemAt(lvwThumbnail.Items, num);
			}
			if (listViewItem != null)
			{
				listViewItem.Selected = true;
				EnsureItemVisible(listViewItem);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void SelectNextThumbnail()
		{
			ListViewItem listViewItem = null;
			if (lvwThumbnail.Items.Count > 0)
			{
				int num = 0;
				if (GetSelectedCount(lvwThumbnail.SelectedItems) == 0)
				{
					// With nothing selected, stepping forward picks the last thumbnail, not the
					// first.
					num = checked(lvwThumbnail.Items.Count - 1);
				}
				else
				{
					num = lvwThumbnail.SelectedItems[0].Index;
					num = checked(num + 1);
					// Stepping past the last item wraps to the start, so with 5 items index 4
					// becomes 5 and then 0.
					if (num == lvwThumbnail.Items.Count)
					{
						num = 0;
					}
				}
				listViewItem = lvwThumbnail.Items[num];
			}
			if (listViewItem != null)
			{
				listViewItem.Selected = true;
				listViewItem.EnsureVisible();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RotateImage()
		{
			if (displayImage == null)
			{
				return;
			}
			// While displayImage still refers to originalImage, it is cloned first so the rotation
			// leaves the original bitmap untouched. Later rotations reuse the detached copy.
			if ((object)originalImage == (object)displayImage)
			{
				displayImage = (System.Drawing.Image)CloneImage(originalImage);
			}
			// This turns the image a quarter turn clockwise.
			RotateFlipImage(displayImage, RotateFlipType.Rotate90FlipNone);
			RefreshView(this);
			this.Invalidate();
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ApplyRotation()
		{
			if (displayImage == null)
			{
				return;
			}
			if ((object)originalImage == (object)displayImage)
			{
				displayImage = (System.Drawing.Image)originalImage.Clone();
			}
			// A 270-degree turn is the counterclockwise quarter turn that matches the angle step
			// in RotateLeft.
			displayImage.RotateFlip(RotateFlipType.Rotate270FlipNone);
			RefreshView(this);
			this.Invalidate();
		}
	}
}
