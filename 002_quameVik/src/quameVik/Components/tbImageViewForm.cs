/*
 * Builds the image viewer's toolbar: BuildToolBar sets up the cursors and the thumbnail list
 * columns, takes the localized window title and message texts, and creates every toolbar button
 * with its tooltip, image and click handler. It does not place any button on a panel.
 * AddToolButton and AddScreenshotButton do that, adding a button to pnlTool or pnlScreenshot only
 * when the HiddenButtonTypes mask does not hide it. Several buttons pick their service, icon and
 * tooltip from Folder.LangType, choosing one pair of ClientType values for zh_CN and another pair
 * for every other language.
 */
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Text;
using System.Windows.Forms;
using quameVik.Android;
using quameVik.CoreFoundation;
using quameVik.Device;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.Components.My;

namespace quameVik.Components
{
	public partial class tbImageViewForm : Form
	{
		private void BuildToolBar()
		{
			// Both cursors are read from in-memory resource bytes. HandCursor comes from a
			// resource, and DraggingCursor comes from the byte array that GetHandCursorData
			// returns.
			HandCursor = new Cursor(new MemoryStream(quameVik.Components.My.Resources.Resources.hand_normal));
			DraggingCursor = new Cursor(new MemoryStream((byte[])GetHandCursorData()));
			ShowSelectionAlways(lvwThumbnail, true);
			// Clearing the columns before adding three means a second call still leaves exactly
			// three columns and does not stack more on top.
			lvwThumbnail.Columns.Clear();
			lvwThumbnail.Cursor = Cursors.Hand;
			lvwThumbnail.Columns.Add(ResourceStrings.StringTable.fPWJxQAdM(107094));
			lvwThumbnail.Columns.Add(ResourceStrings.StringTable.fPWJxQAdM(107112));
			lvwThumbnail.Columns.Add(ResourceStrings.StringTable.fPWJxQAdM(107130));
			// When Language is null, the window title and the ShareTitle, ShareMessage,
			// SaveMessage and StatusFormat fields are left as they were. Each of the last three is
			// built from two localized strings joined with no separator.
			if (Language != null)
			{
				this.Text = Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107148));
				ShareTitle = Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107202));
				ShareMessage = string.Concat(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107242)), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107314)));
				SaveMessage = string.Concat(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107356)), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107430)));
				StatusFormat = string.Concat(Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107472)), Language.GetString(ResourceStrings.StringTable.fPWJxQAdM(107514)));
			}
			((Control)GetToolBar(this)).BackColor = Color.Transparent;

			// ScreenshotButton shares HandleSaveCopyClick with SaveButton, so both buttons run the
			// same handler.
			ScreenshotButton = new tbToolBarButton();
			ScreenshotButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107556);
			ScreenshotButton.tbBackgroundImageState = ImageState.ThreeState;
			ScreenshotButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_screenshot;
			ScreenshotButton.Click += HandleSaveCopyClick;

			RotateRightButton = new tbToolBarButton();
			RotateRightButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107564);
			RotateRightButton.tbBackgroundImageState = ImageState.ThreeState;
			RotateRightButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_rotate_right;
			RotateRightButton.Click += RotateRight;

			ShareSecondaryButton = new tbToolBarButton();
			ShareSecondaryButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107576);
			ShareSecondaryButton.tbBackgroundImageState = ImageState.ThreeState;
			ShareSecondaryButton.tbBackgroundImage = (Image)GetRotateLeftImage();
			ShareSecondaryButton.Click += RotateLeft;

			SinaShareButton = new tbToolBarButton();
			// Interaction.IIf returns object, which is why the tooltip goes through
			// Conversions.ToString and the image is cast. IIf also evaluates both branches before
			// it chooses one.
			SinaShareButton.tbToolTip = Conversions.ToString(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ResourceStrings.StringTable.fPWJxQAdM(107588), ResourceStrings.StringTable.fPWJxQAdM(107606)));
			SinaShareButton.tbBackgroundImageState = ImageState.ThreeState;
			SinaShareButton.tbBackgroundImage = (Image)Interaction.IIf(Folder.LangType == LanguageType.zh_CN, quameVik.Components.My.Resources.Resources.view_sina, quameVik.Components.My.Resources.Resources.view_facebook);
			// The tag stores the ClientType boxed as object. RaiseImageSelected is the shared
			// handler for the share buttons, so each button's tag is what tells them apart.
			SinaShareButton.tbTag = Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ClientType.Sina, ClientType.Facebook);
			SinaShareButton.Click += RaiseImageSelected;

			MicroblogButton = new tbToolBarButton();
			MicroblogButton.tbToolTip = Conversions.ToString(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ResourceStrings.StringTable.fPWJxQAdM(107632), ResourceStrings.StringTable.fPWJxQAdM(107650)));
			MicroblogButton.tbBackgroundImageState = ImageState.ThreeState;
			MicroblogButton.tbBackgroundImage = (Image)Interaction.IIf(Folder.LangType == LanguageType.zh_CN, quameVik.Components.My.Resources.Resources.view_tecent, quameVik.Components.My.Resources.Resources.view_twitter);
			// Same language split as the Sina/Facebook pair: Tecent for zh_CN, Twitter otherwise.
			// The chosen value is passed through PassTag before being stored as the tag.
			MicroblogButton.tbTag = PassTag(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ClientType.Tecent, ClientType.Twitter));
			MicroblogButton.Click += RaiseImageSelected;

			LightButton = new tbToolBarButton();
			LightButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107674);
			LightButton.tbBackgroundImageState = ImageState.ThreeState;
			LightButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_light;
			LightButton.tbText = ResourceStrings.StringTable.fPWJxQAdM(107686);
			LightButton.Click += ToggleLightCheck;

			// InfoButton and StatusButton get no click handler and no image. They only lay out
			// text at the middle left, and StatusButton is marked read-only.
			InfoButton = new tbToolBarButton();
			InfoButton.tbTextAlign = ContentAlignment.MiddleLeft;
			InfoButton.tbBorderDisplay = true;

			StatusButton = new tbToolBarButton();
			StatusButton.tbTextAlign = ContentAlignment.MiddleLeft;
			StatusButton.ReadOnly = true;

			CloseButton = new tbToolBarButton();
			CloseButton.tbBackgroundImageState = ImageState.ThreeState;
			CloseButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_close;
			CloseButton.Click += HandleCloseClick;

			PrevButton = new tbToolBarButton();
			PrevButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107714);
			PrevButton.tbBackgroundImageState = ImageState.ThreeState;
			PrevButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_prev;
			// The lambda drops the sender and event arguments and goes straight to the thumbnail
			// navigation.
			PrevButton.Click += (a, b) => SelectPreviousThumbnail();

			NextButton = new tbToolBarButton();
			NextButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107724);
			NextButton.tbBackgroundImageState = ImageState.ThreeState;
			NextButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_next;
			NextButton.Click += HandleNextClick;

			OriginalSizeButton = new tbToolBarButton();
			OriginalSizeButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107734);
			OriginalSizeButton.tbBackgroundImageState = ImageState.ThreeState;
			OriginalSizeButton.tbBackgroundImage = (Image)GetOriginalSizeImage();
			OriginalSizeButton.Click += HandleLoadClick;

			RotateLeftButton = new tbToolBarButton();
			RotateLeftButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107746);
			RotateLeftButton.tbBackgroundImageState = ImageState.ThreeState;
			RotateLeftButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_rotate_left;
			RotateLeftButton.Click += RotateLeft;

			SaveButton = new tbToolBarButton();
			SaveButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107758);
			SaveButton.tbBackgroundImageState = ImageState.ThreeState;
			SaveButton.tbBackgroundImage = GetSaveImage();
			SaveButton.Click += HandleSaveCopyClick;

			SuitSizeButton = new tbToolBarButton();
			SuitSizeButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107766);
			SuitSizeButton.tbBackgroundImageState = ImageState.ThreeState;
			SuitSizeButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_suit_size;
			SuitSizeButton.Click += HandleFitClick;

			ActualSizeButton = new tbToolBarButton();
			ActualSizeButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107778);
			ActualSizeButton.tbBackgroundImageState = ImageState.ThreeState;
			ActualSizeButton.tbBackgroundImage = (Image)GetActualSizeImage();
			// A zoom factor of 1f is passed straight to SetZoom, rather than going through a
			// separate click handler as the other zoom buttons do.
			ActualSizeButton.Click += (a, b) => SetZoom(1f);

			EditButton = new tbToolBarButton();
			EditButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107790);
			EditButton.tbBackgroundImageState = ImageState.ThreeState;
			EditButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_edit;
			EditButton.Click += HandleActionClick;

			ZoomInButton = new tbToolBarButton();
			ZoomInButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107798);
			ZoomInButton.tbBackgroundImageState = ImageState.ThreeState;
			ZoomInButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_zoom_in;
			ZoomInButton.Click += HandleZoomInClick;

			ZoomOutButton = new tbToolBarButton();
			ZoomOutButton.tbToolTip = ResourceStrings.StringTable.fPWJxQAdM(107806);
			ZoomOutButton.tbBackgroundImageState = ImageState.ThreeState;
			ZoomOutButton.tbBackgroundImage = (Image)GetZoomOutImage();
			ZoomOutButton.Click += HandleZoomOutClick;

			ShareButton = new tbToolBarButton();
			ShareButton.tbToolTip = Conversions.ToString(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ResourceStrings.StringTable.fPWJxQAdM(107814), ResourceStrings.StringTable.fPWJxQAdM(107832)));
			ShareButton.tbBackgroundImageState = ImageState.ThreeState;
			ShareButton.tbBackgroundImage = (Image)Interaction.IIf(Folder.LangType == LanguageType.zh_CN, quameVik.Components.My.Resources.Resources.view_sina, quameVik.Components.My.Resources.Resources.view_facebook);
			// This button repeats the Sina/Facebook choice, but the tag goes through PassTag, unlike
			// SinaShareButton whose tag is stored directly.
			ShareButton.tbTag = PassTag(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ClientType.Sina, ClientType.Facebook));
			ShareButton.Click += RaiseImageSelected;

			MicroblogShareButton = new tbToolBarButton();
			MicroblogShareButton.tbToolTip = Conversions.ToString(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ResourceStrings.StringTable.fPWJxQAdM(107858), ResourceStrings.StringTable.fPWJxQAdM(107876)));
			MicroblogShareButton.tbBackgroundImageState = ImageState.ThreeState;
			// Because IIf evaluates both arguments, GetTencentImage is called even when the
			// language is not zh_CN and the Twitter image is the one used.
			MicroblogShareButton.tbBackgroundImage = (Image)Interaction.IIf(Folder.LangType == LanguageType.zh_CN, GetTencentImage(), quameVik.Components.My.Resources.Resources.view_twitter);
			MicroblogShareButton.tbTag = PassTag(Interaction.IIf(Folder.LangType == LanguageType.zh_CN, ClientType.Tecent, ClientType.Twitter));
			MicroblogShareButton.Click += RaiseImageSelected;

			UploadButton = new tbToolBarButton();
			UploadButton.tbBackgroundImageState = ImageState.ThreeState;
			UploadButton.tbBackgroundImage = quameVik.Components.My.Resources.Resources.view_button_bg;
			UploadButton.tbIconImageAlign = ContentAlignment.MiddleLeft;
			UploadButton.tbTextAlign = ContentAlignment.MiddleLeft;
			// The upload button uses a 12-point regular font whose family name comes from the
			// string table.
			UploadButton.Font = new Font(ResourceStrings.StringTable.fPWJxQAdM(107900), 12f, FontStyle.Regular);
			UploadButton.Click += HandleSaveClick;
			UploadButton.tbIconImageState = ImageState.ThreeState;
			// The icon and caption depend on MainButtonKind, but the click handler is always
			// HandleSaveClick. For any value other than Download, Upload or Cover, the icon state
			// and handler are still set while the icon and text stay unassigned.
			switch (MainButtonKind)
			{
				case MainButtonType.Download:
					UploadButton.tbIconImage = quameVik.Components.My.Resources.Resources.view_download;
					UploadButton.tbText = ResourceStrings.StringTable.fPWJxQAdM(107922);
					break;
				case MainButtonType.Upload:
					UploadButton.tbIconImage = quameVik.Components.My.Resources.Resources.view_upload;
					UploadButton.tbText = ResourceStrings.StringTable.fPWJxQAdM(107908);
					break;
				case MainButtonType.Cover:
					UploadButton.tbIconImage = quameVik.Components.My.Resources.Resources.view_cover;
					UploadButton.tbText = ResourceStrings.StringTable.fPWJxQAdM(107936);
					break;
			}

			// The arrow images are stored in fields rather than on a button, and they are fetched
			// last, after all buttons exist.
			PrevArrowImage = (Image)GetPrevImage();
			NextArrowImage = (Image)GetNextImage();
		}

		/// <summary>
		/// Adds the button to pnlTool unless HiddenButtonTypes hides it. ButtonType is tested as a
		/// flag mask against HiddenButtonTypes, so a combined value is hidden when any one of its
		/// bits is hidden.
		/// </summary>
		private void AddToolButton(tbToolBarButton Button, ToolBarButtonType ButtonType)
		{
			// For example, with a mask of 6 and a type of 2, 6 & 2 = 2, which is not None, so the
			// button is skipped. A type of 1 gives 6 & 1 = 0, so that button is added. Calling
			// this twice with the same button adds it twice, because nothing checks the list
			// first.
			if ((HiddenButtonTypes & ButtonType) == ToolBarButtonType.None) {
				pnlTool.ToolButtons.Add(Button);
			}
		}

		/// <summary>
		/// Applies the same visibility test as AddToolButton but targets pnlScreenshot, and returns
		/// early instead of wrapping the add in the condition.
		/// </summary>
		private void AddScreenshotButton(tbToolBarButton Button, ToolBarButtonType ButtonType)
		{
			// Any overlap between the hidden mask and ButtonType stops the add, so the button
			// never reaches the screenshot panel.
			if ((HiddenButtonTypes & ButtonType) != ToolBarButtonType.None) {
				return;
			}
			pnlScreenshot.ToolButtons.Add(Button);
		}
	}
}
