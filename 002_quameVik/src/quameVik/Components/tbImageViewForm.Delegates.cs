/*
 * Declares two private delegate signatures, one taking image event arguments and one an integer.
 */
using System.Windows.Forms;
using quameVik.CoreFoundation;

namespace quameVik.Components
{
    public partial class tbImageViewForm : Form
    {
        /// <summary>
        /// Unlike standard event handlers, it has no sender parameter.
        /// </summary>
        private delegate void ImageEventHandler(ImageEventArgs e);

        private delegate void IndexHandler(int index);
    }
}
