using System;
using System.Drawing;

namespace quameVik.Components
{
    /// <summary>
    /// A picture handed out by the picture viewer, with the value of the button that asked for it
    /// (for a share button, the ClientType of the network).
    /// </summary>
    public class ImageEventArgs : EventArgs
    {
        public ImageEventArgs(Image image) : this(image, null)
        {
        }

        public ImageEventArgs(Image image, object tag)
        {
            Image = image;
            Tag = tag;
        }

        public Image Image { get; private set; }
        public object Tag { get; private set; }
    }

    /// <summary>
    /// The networks the picture viewer shares to: Sina and Tecent for Simplified Chinese, Facebook
    /// and Twitter otherwise.
    /// </summary>
    public enum ClientType
    {
        Sina,
        Facebook,
        Tecent,
        Twitter
    }

    /// <summary>
    /// What the picture viewer's main button does with the picture: DownloadToPC saves it itself,
    /// every other kind hands it to the viewer's save event.
    /// </summary>
    public enum MainButtonType
    {
        Download,
        Upload,
        Cover,
        DownloadToDevice,
        Export,
        Delete,
        DownloadToPC
    }

    /// <summary>
    /// The groups of the picture viewer's tool buttons that a host can hide; a button in no group
    /// (None) always shows.
    /// </summary>
    [Flags]
    public enum ToolBarButtonType
    {
        None = 0,
        Screenshot = 1,
        Rotate = 2,
        Share = 4,
        Light = 8,
        Size = 16,
        Zoom = 32,
        Save = 64,
        Edit = 128,
        MainButton = 256
    }
}
