using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using quameVik.Components;
using Xunit;

public class ImageViewerTests
{
    /// <summary>A plain picture whose top-left pixel is green, so that its turns can be seen.</summary>
    private static Bitmap Picture(int width, int height)
    {
        Bitmap picture = new Bitmap(width, height);
        using (Graphics g = Graphics.FromImage(picture))
        {
            g.Clear(Color.Red);
        }
        picture.SetPixel(0, 0, Color.Lime);
        return picture;
    }

    /// <summary>The viewer, shown, on the pictures under the keys "0", "1" …, first showing the one under the key given.</summary>
    private static tbImageViewForm Open(MainButtonType kind, string imageKey, params Image[] pictures)
    {
        tbImageViewForm viewer = new tbImageViewForm(null, kind, ToolBarButtonType.None);
        for (int i = 0; i < pictures.Length; i++)
        {
            viewer.AddImage(i.ToString(), pictures[i]);
        }
        viewer.ImageKey = imageKey;
        viewer.Show();
        Application.DoEvents();
        return viewer;
    }

    private static void Click(Control button)
    {
        typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(button, new object[] { EventArgs.Empty });
        Application.DoEvents();
    }

    private static bool IsGreen(Image image, int x, int y)
    {
        return ((Bitmap)image).GetPixel(x, y).ToArgb() == Color.Lime.ToArgb();
    }

    [Fact]
    public void ViewerStepsRotatesSharesAndHandsTheShownPictureToItsSaveEvent()
    {
        using (Bitmap wide = Picture(40, 20))
        using (Bitmap tall = Picture(30, 60))
        using (tbImageViewForm viewer = Open(MainButtonType.Download, "other", wide, tall))
        {
            Image saved = null;
            ImageEventArgs shared = null;
            viewer.imageSaveRequested += (s, e) => saved = e.Image;
            viewer.imageSelected += (s, e) => shared = e;

            // An unknown key shows the first picture; previous and next wrap round.
            Click(viewer.UploadButton);
            Assert.Same(wide, saved);
            Click(viewer.PrevButton);
            Click(viewer.UploadButton);
            Assert.Same(tall, saved);
            Click(viewer.NextButton);
            Click(viewer.UploadButton);
            Assert.Same(wide, saved);

            // A right turn takes the top-left corner to the top right; the given picture stays as it was.
            Click(viewer.RotateRightButton);
            Click(viewer.UploadButton);
            Assert.Equal(new Size(20, 40), saved.Size);
            Assert.True(IsGreen(saved, 19, 0));
            Assert.Equal(new Size(40, 20), wide.Size);
            Assert.True(IsGreen(wide, 0, 0));

            // Two left turns from there: one left of the start, the corner at the bottom left.
            Click(viewer.RotateLeftButton);
            Click(viewer.ShareSecondaryButton);
            Click(viewer.UploadButton);
            Assert.Equal(new Size(20, 40), saved.Size);
            Assert.True(IsGreen(saved, 0, 39));

            // Sharing hands out a copy of the picture as given, with the network.
            Click(viewer.SinaShareButton);
            Assert.NotSame(wide, shared.Image);
            Assert.Equal(new Size(40, 20), shared.Image.Size);
            Assert.IsType<ClientType>(shared.Tag);

            // Showing another picture starts it unturned.
            Click(viewer.NextButton);
            Click(viewer.PrevButton);
            Click(viewer.UploadButton);
            Assert.Same(wide, saved);

            Click(viewer.CloseButton);
            Assert.True(viewer.IsDisposed);
        }
    }

    [Fact]
    public void ZoomStepsStayInRangeAndFitShrinksOnlyWhatDoesNotFit()
    {
        using (Bitmap big = Picture(4000, 100))
        using (Bitmap small = Picture(50, 50))
        using (tbImageViewForm viewer = Open(MainButtonType.Cover, "0", big, small))
        {

            float fit = viewer.zoomFactor;
            Assert.Equal(viewer.ClientSize.Width / 4000f, fit, 3);
            Click(viewer.ZoomInButton);
            Assert.Equal(fit * 1.25f, viewer.zoomFactor, 4);
            Click(viewer.ZoomOutButton);
            Assert.Equal(fit, viewer.zoomFactor, 4);
            Assert.False(viewer.IsDisposed);
            for (int i = 0; i < 30; i++)
            {
                Click(viewer.ZoomOutButton);
            }
            Assert.Equal(0.1f, viewer.zoomFactor);
            for (int i = 0; i < 30; i++)
            {
                Click(viewer.ZoomInButton);
            }
            Assert.Equal(8f, viewer.zoomFactor);
            Click(viewer.ActualSizeButton);
            Assert.Equal(1f, viewer.zoomFactor);
            Click(viewer.SuitSizeButton);
            Assert.Equal(fit, viewer.zoomFactor, 4);
            Click(viewer.ZoomInButton);
            Click(viewer.OriginalSizeButton);
            Assert.Equal(fit, viewer.zoomFactor, 4);

            // A picture smaller than the view is shown at its own size.
            Click(viewer.NextButton);
            Assert.Equal(1f, viewer.zoomFactor);
        }
    }
}
