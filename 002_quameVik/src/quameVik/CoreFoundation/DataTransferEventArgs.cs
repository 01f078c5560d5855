using System;

namespace quameVik.CoreFoundation
{
    public delegate void DataTransferEventHandler(DataTransferEventArgs e);

    /// <summary>
    /// Progress of one file copied between this machine and a device.
    /// </summary>
    public class DataTransferEventArgs : EventArgs
    {
        public string FileOnPhone;
        public string FileOnPC;
        public long FileSize;
        public long TransSize;
        public long LastTransSize;
        public int Speed;
        public bool Success;
        public bool Cancel;

        public DataTransferEventArgs(string fileOnPhone, string fileOnPC)
        {
            FileOnPhone = fileOnPhone;
            FileOnPC = fileOnPC;
        }
    }
}
