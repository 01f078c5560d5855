using System.Drawing;
using System.Windows.Forms;

namespace quameVik.Components
{
    /// <summary>
    /// A picture box that can take the size of its image (tbAutoSize) and show a background image.
    /// </summary>
    public class tbPictureBox : PictureBox
    {
        public string tbSplit { get; set; }

        public bool tbAutoSize
        {
            get { return SizeMode == PictureBoxSizeMode.AutoSize; }
            set
            {
                if (value)
                {
                    SizeMode = PictureBoxSizeMode.AutoSize;
                }
                else if (SizeMode == PictureBoxSizeMode.AutoSize)
                {
                    SizeMode = PictureBoxSizeMode.Normal;
                }
            }
        }

        public Image tbBackgroundImage
        {
            get { return BackgroundImage; }
            set { BackgroundImage = value; }
        }
    }
}
