using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    /// <summary>
    /// The picture viewer: the chosen picture large, the strip of thumbnails below it, a tool bar at
    /// the top (screenshot, rotate, share, light, close, name and size texts) and one at the bottom
    /// (previous/next, original, fit and actual size, rotate, zoom, save, edit, share, main button).
    /// A host adds the pictures (AddImage), names the one to show first (ImageKey) and listens to
    /// imageSelected (the share buttons) and imageSaveRequested (the main button).
    /// </summary>
    public partial class tbImageViewForm
    {
        private const float ZoomStep = 1.25f;
        internal const float MinZoom = 0.1f;
        internal const float MaxZoom = 8f;
        private static readonly Color DarkColor = Color.FromArgb(32, 32, 32);
        private static readonly Color BrightColor = Color.FromArgb(240, 240, 240);

        internal tbListView lvwThumbnail;
        private tbToolBar pnlTool;
        private tbToolBar pnlScreenshot;
        internal tbToolBarButton ScreenshotButton;
        internal tbToolBarButton RotateRightButton;
        internal tbToolBarButton ShareSecondaryButton;
        internal tbToolBarButton SinaShareButton;
        internal tbToolBarButton MicroblogButton;
        internal tbToolBarButton LightButton;
        internal tbToolBarButton InfoButton;
        internal tbToolBarButton StatusButton;
        internal tbToolBarButton CloseButton;
        internal tbToolBarButton PrevButton;
        internal tbToolBarButton NextButton;
        internal tbToolBarButton OriginalSizeButton;
        internal tbToolBarButton RotateLeftButton;
        internal tbToolBarButton SaveButton;
        internal tbToolBarButton SuitSizeButton;
        internal tbToolBarButton ActualSizeButton;
        internal tbToolBarButton EditButton;
        internal tbToolBarButton ZoomInButton;
        internal tbToolBarButton ZoomOutButton;
        internal tbToolBarButton ShareButton;
        internal tbToolBarButton MicroblogShareButton;
        internal tbToolBarButton UploadButton;
        private Cursor HandCursor;
        private Cursor DraggingCursor;
        private Image PrevArrowImage;
        private Image NextArrowImage;

        private string SaveMessage = string.Empty;
        private string StatusFormat = string.Empty;
        private string rotateTooltip;
        private string zoomTooltip;

        private Image originalImage;
        private Image displayImage;
        internal float zoomFactor = 1f;
        private int rotationAngle;
        private Rectangle previousArea;
        private Rectangle nextArea;
        private Point lastMousePosition;
        private Point panOffset;
        private bool dragging;
        private bool lightCheck;

        public event EventHandler<ImageEventArgs> imageSelected;
        public event EventHandler<ImageEventArgs> imageSaveRequested;

        public tbImageViewForm(LanguageInterface language, MainButtonType mainButtonKind, ToolBarButtonType hiddenButtonTypes)
        {
            Language = language;
            MainButtonKind = mainButtonKind;
            HiddenButtonTypes = hiddenButtonTypes;
            Size = new Size(900, 640);
            StartPosition = FormStartPosition.CenterScreen;
            DoubleBuffered = true;
            BackColor = DarkColor;
            lvwThumbnail = new tbListView();
            lvwThumbnail.Dock = DockStyle.Bottom;
            lvwThumbnail.Height = 116;
            lvwThumbnail.View = View.LargeIcon;
            lvwThumbnail.MultiSelect = false;
            lvwThumbnail.BackColor = Color.FromArgb(48, 48, 48);
            lvwThumbnail.ForeColor = Color.White;
            lvwThumbnail.LargeImageList = new ImageList();
            lvwThumbnail.LargeImageList.ImageSize = new Size(64, 64);
            lvwThumbnail.LargeImageList.ColorDepth = ColorDepth.Depth32Bit;
            pnlTool = new tbToolBar();
            pnlTool.Dock = DockStyle.Bottom;
            pnlTool.Height = 44;
            pnlScreenshot = new tbToolBar();
            pnlScreenshot.Dock = DockStyle.Top;
            pnlScreenshot.Height = 40;
            Controls.Add(lvwThumbnail);
            Controls.Add(pnlTool);
            Controls.Add(pnlScreenshot);

            BuildToolBar();
            UpdateToolBarTexts();
            AddScreenshotButton(ScreenshotButton, ToolBarButtonType.Screenshot);
            AddScreenshotButton(RotateRightButton, ToolBarButtonType.Rotate);
            AddScreenshotButton(ShareSecondaryButton, ToolBarButtonType.Rotate);
            AddScreenshotButton(SinaShareButton, ToolBarButtonType.Share);
            AddScreenshotButton(MicroblogButton, ToolBarButtonType.Share);
            AddScreenshotButton(LightButton, ToolBarButtonType.Light);
            AddScreenshotButton(CloseButton, ToolBarButtonType.None);
            AddScreenshotButton(InfoButton, ToolBarButtonType.None);
            AddScreenshotButton(StatusButton, ToolBarButtonType.None);
            AddToolButton(PrevButton, ToolBarButtonType.None);
            AddToolButton(NextButton, ToolBarButtonType.None);
            AddToolButton(OriginalSizeButton, ToolBarButtonType.Size);
            AddToolButton(SuitSizeButton, ToolBarButtonType.Size);
            AddToolButton(ActualSizeButton, ToolBarButtonType.Size);
            AddToolButton(RotateLeftButton, ToolBarButtonType.Rotate);
            AddToolButton(ZoomInButton, ToolBarButtonType.Zoom);
            AddToolButton(ZoomOutButton, ToolBarButtonType.Zoom);
            AddToolButton(SaveButton, ToolBarButtonType.Save);
            AddToolButton(EditButton, ToolBarButtonType.Edit);
            AddToolButton(ShareButton, ToolBarButtonType.Share);
            AddToolButton(MicroblogShareButton, ToolBarButtonType.Share);
            AddToolButton(UploadButton, ToolBarButtonType.MainButton);
            foreach (tbToolBarButton text in new[] { InfoButton, StatusButton })
            {
                text.tbTextColor = text.tbTextColorHover = text.tbTextColorDown = Color.Gray;
            }

            lvwThumbnail.SelectedIndexChanged += HandleLoadClick;
            Load += SelectCurrentThumbnail;
            Resize += HandleRefreshClick;
            DoubleClick += UpdateCursorHitTest;
        }

        /// <summary>The texts of the window; with none, the texts keep their first values.</summary>
        public LanguageInterface Language { get; private set; }
        public MainButtonType MainButtonKind { get; private set; }
        public ToolBarButtonType HiddenButtonTypes { get; private set; }

        /// <summary>The key of the picture shown first; a key that no picture has shows the first.</summary>
        public string ImageKey { get; set; }

        /// <summary>The title and text that a host puts with a shared picture.</summary>
        public string ShareTitle { get; private set; }
        public string ShareMessage { get; private set; }

        /// <summary>A bright background instead of the dark one.</summary>
        public bool LightCheck
        {
            get { return lightCheck; }
            set
            {
                lightCheck = value;
                BackColor = value ? BrightColor : DarkColor;
            }
        }

        /// <summary>Adds a picture to the thumbnail strip under its key (for a file, its path).</summary>
        public void AddImage(string key, Image image)
        {
            Size size = lvwThumbnail.LargeImageList.ImageSize;
            Bitmap thumbnail = new Bitmap(size.Width, size.Height);
            using (Graphics g = Graphics.FromImage(thumbnail))
            {
                g.DrawImage(image, Centered(new Rectangle(Point.Empty, size), image.Size, Math.Min((float)size.Width / image.Width, (float)size.Height / image.Height)));
            }
            lvwThumbnail.LargeImageList.Images.Add(key, thumbnail);
            lvwThumbnail.Items.Add(key, Path.GetFileName(key), key).Tag = image;
        }

        private Rectangle ViewArea
        {
            get { return Rectangle.FromLTRB(0, pnlScreenshot.Bottom, ClientSize.Width, lvwThumbnail.Top); }
        }

        private static Rectangle Centered(Rectangle bounds, Size size, float scale)
        {
            int width = (int)Math.Round(size.Width * scale);
            int height = (int)Math.Round(size.Height * scale);
            return new Rectangle(bounds.X + (bounds.Width - width) / 2, bounds.Y + (bounds.Height - height) / 2, width, height);
        }

        /// <summary>Sets the zoom (1 = the picture's own size), kept between MinZoom and MaxZoom, centred.</summary>
        private void SetZoom(float zoom)
        {
            zoomFactor = Math.Max(MinZoom, Math.Min(MaxZoom, zoom));
            panOffset = Point.Empty;
            RefreshView(this);
        }

        /// <summary>Fits the picture into the view; a picture that fits already keeps its own size.</summary>
        private static void FitImage(tbImageViewForm form)
        {
            if (form.displayImage == null)
            {
                return;
            }
            Rectangle view = form.ViewArea;
            form.SetZoom(Math.Min(1f, Math.Min((float)view.Width / form.displayImage.Width, (float)view.Height / form.displayImage.Height)));
        }

        private static void ZoomIn(tbImageViewForm form)
        {
            form.SetZoom(form.zoomFactor * ZoomStep);
        }

        private void ZoomOut()
        {
            SetZoom(zoomFactor / ZoomStep);
        }

        /// <summary>Shows the selected thumbnail's picture as it was given, fitted into the view.</summary>
        private static void LoadCurrentImage(tbImageViewForm form)
        {
            if (form.lvwThumbnail.SelectedItems.Count == 0)
            {
                return;
            }
            form.originalImage = (Image)form.lvwThumbnail.SelectedItems[0].Tag;
            form.displayImage = form.originalImage;
            form.rotationAngle = 0;
            FitImage(form);
        }

        /// <summary>Places the side areas that step to the previous and next picture, keeps a dragged
        /// picture inside the view, and updates the texts and the view.</summary>
        private static void RefreshView(tbImageViewForm form)
        {
            Rectangle view = form.ViewArea;
            int width = view.Width / 6;
            form.previousArea = new Rectangle(view.Left, view.Top, width, view.Height);
            form.nextArea = new Rectangle(view.Right - width, view.Top, width, view.Height);
            if (form.displayImage != null)
            {
                Rectangle bounds = Centered(view, form.displayImage.Size, form.zoomFactor);
                Point offset = form.panOffset;
                form.panOffset = new Point(Clamp(offset.X, bounds.Width - view.Width), Clamp(offset.Y, bounds.Height - view.Height));
            }
            form.UpdateStatusText();
            form.Invalidate();
        }

        private static int Clamp(int offset, int overflow)
        {
            int max = Math.Max(0, overflow / 2);
            return Math.Max(-max, Math.Min(max, offset));
        }

        private void RefreshImage()
        {
            RefreshView(this);
        }

        private void ShowInfo()
        {
            UpdateStatusText();
        }

        private void CloseViewer()
        {
            Close();
        }

        /// <summary>Opens the shown picture, as a file, in the system's program for pictures.</summary>
        private static void PerformAction(tbImageViewForm form)
        {
            if (form.displayImage == null)
            {
                return;
            }
            string path = Folder.GetTempFilePath() + ".png";
            form.displayImage.Save(path, ImageFormat.Png);
            Common.OpenExplorer(path);
        }

        /// <summary>Asks for a file and saves the picture (the shown one when none is given) in the
        /// format of the file's extension.</summary>
        private void SaveImage(Image image)
        {
            image = image ?? displayImage;
            if (image == null)
            {
                return;
            }
            using (SaveFileDialog dialog = new SaveFileDialog())
            {
                if (lvwThumbnail.SelectedItems.Count > 0)
                {
                    dialog.FileName = Path.GetFileName(lvwThumbnail.SelectedItems[0].Name);
                }
                if (dialog.ShowDialog(this) == DialogResult.OK)
                {
                    image.Save(dialog.FileName, FormatOf(dialog.FileName));
                }
            }
        }

        private static ImageFormat FormatOf(string file)
        {
            switch (Path.GetExtension(file).ToLowerInvariant())
            {
                case ".jpg":
                case ".jpeg":
                    return ImageFormat.Jpeg;
                case ".bmp":
                    return ImageFormat.Bmp;
                case ".gif":
                    return ImageFormat.Gif;
                default:
                    return ImageFormat.Png;
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (displayImage == null)
            {
                return;
            }
            Rectangle bounds = Centered(ViewArea, displayImage.Size, zoomFactor);
            bounds.Offset(panOffset);
            e.Graphics.DrawImage(displayImage, bounds);
            DrawArrow(e.Graphics, previousArea, PrevArrowImage);
            DrawArrow(e.Graphics, nextArea, NextArrowImage);
        }

        /// <summary>Shows the arrow of a side area while the mouse is in it and there is another picture.</summary>
        private void DrawArrow(Graphics g, Rectangle area, Image arrow)
        {
            if (area.Contains(lastMousePosition) && lvwThumbnail.Items.Count > 1)
            {
                Rectangle source = tbDraw.Frame(arrow, ImageState.ThreeState, tbDraw.Normal);
                tbDraw.DrawImage(g, arrow, source, tbDraw.Align(area, source.Size, ContentAlignment.MiddleCenter));
            }
        }

        private bool InSideArea(Point point)
        {
            return previousArea.Contains(point) || nextArea.Contains(point);
        }

        /// <summary>A picture larger than the view can be dragged.</summary>
        private bool CanDrag()
        {
            if (displayImage == null)
            {
                return false;
            }
            Rectangle view = ViewArea;
            Rectangle bounds = Centered(view, displayImage.Size, zoomFactor);
            return bounds.Width > view.Width || bounds.Height > view.Height;
        }

        private void UpdateCursor()
        {
            Cursor = InSideArea(lastMousePosition) ? Cursors.Hand : CanDrag() ? (dragging ? DraggingCursor : HandCursor) : Cursors.Default;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            lastMousePosition = e.Location;
            dragging = e.Button == MouseButtons.Left && !InSideArea(e.Location) && CanDrag();
            UpdateCursor();
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragging)
            {
                panOffset = new Point(panOffset.X + e.X - lastMousePosition.X, panOffset.Y + e.Y - lastMousePosition.Y);
                RefreshView(this);
            }
            lastMousePosition = e.Location;
            UpdateCursor();
            Invalidate(previousArea);
            Invalidate(nextArea);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            dragging = false;
            UpdateCursor();
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            lastMousePosition = new Point(-1, -1);
            Invalidate();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left)
            {
                return;
            }
            if (previousArea.Contains(e.Location))
            {
                SelectPreviousThumbnail();
            }
            else if (nextArea.Contains(e.Location))
            {
                SelectNextThumbnail();
            }
        }

        // Texts.

        private static object GetLanguageText(LanguageInterface language, string key) { return language.GetString(key); }
        private static void UpdateButtonText(tbToolBarButton button, object text) { button.tbToolTip = Conversions.ToString(text); }
        private static void AssignButtonText(tbToolBarButton button, object text) { button.tbText = Conversions.ToString(text); }
        private static object ToText(object value) { return Conversions.ToString(value); }
        private static object ChooseValue(bool condition, object whenTrue, object whenFalse) { return Interaction.IIf(condition, whenTrue, whenFalse); }
        private static string FormatText(string format, string value) { return string.Format(format, value); }
        private static object CombineText(object first, string second) { return Conversions.ToString(first) + second; }
        private static LanguageType GetLanguageType() { return Folder.LangType; }

        // The picture, the thumbnail list and its items.

        private static object GetImageKey(tbImageViewForm form) { return form.ImageKey ?? string.Empty; }
        private static object GetThumbnailView(tbImageViewForm form) { return form.lvwThumbnail; }
        private static object GetCurrentImage(tbImageViewForm form) { return form.displayImage; }
        private static object CloneImage(Image image) { return image.Clone(); }
        private static void RotateFlipImage(Image image, RotateFlipType type) { image.RotateFlip(type); }
        private static object GetItems(ListView view) { return view.Items; }
        private static object GetSelectedItems(object view) { return ((ListView)view).SelectedItems; }
        private static int GetSelectedCount(ListView.SelectedListViewItemCollection items) { return items.Count; }
        private static object GetSelectedItemAt(ListView.SelectedListViewItemCollection items, int index) { return items[index]; }
        private static int GetItemCount(ListView.ListViewItemCollection items) { return items.Count; }
        private static object GetItemAt(ListView.ListViewItemCollection items, int index) { return items[index]; }
        private static int GetItemIndex(ListViewItem item) { return item.Index; }
        private static void EnsureItemVisible(ListViewItem item) { item.EnsureVisible(); }

        // The small accessors: the bar whose background the form shows through, the thumbnail
        // list's selection kept visible while the tool buttons have the focus, the images and the
        // dragging cursor, and the share tag passed on as it is.

        private static object GetToolBar(tbImageViewForm form) { return form.pnlTool; }
        private static void ShowSelectionAlways(ListView view, bool value) { view.HideSelection = !value; }
        private static object GetHandCursorData() { return My.Resources.Resources.hand_normal; }
        private static object PassTag(object value) { return value; }
        private static Image GetSaveImage() { return My.Resources.Resources.view_save; }
        private static object GetZoomOutImage() { return My.Resources.Resources.view_zoom_out; }
        private static object GetPrevImage() { return My.Resources.Resources.view_prev; }
        private static object GetNextImage() { return My.Resources.Resources.view_next; }
        private static object GetRotateLeftImage() { return My.Resources.Resources.view_rotate_left; }
        private static object GetOriginalSizeImage() { return My.Resources.Resources.view_original_size; }
        private static object GetActualSizeImage() { return My.Resources.Resources.view_actual_size; }
        private static object GetTencentImage() { return My.Resources.Resources.view_tecent; }
    }
}
