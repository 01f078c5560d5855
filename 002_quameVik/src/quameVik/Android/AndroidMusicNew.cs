using System.Collections.Generic;

namespace quameVik.Android
{
    /// <summary>
    /// The music library of one Android phone (its media store), one instance per phone.
    /// </summary>
    public class AndroidMusicNew
    {
        private static readonly Dictionary<string, AndroidMusicNew> instances = new Dictionary<string, AndroidMusicNew>();
        private readonly AndroidDevice device;

        private AndroidMusicNew(AndroidDevice device)
        {
            this.device = device;
        }

        public static AndroidMusicNew Instance(AndroidDevice device)
        {
            lock (instances)
            {
                AndroidMusicNew music;
                if (!instances.TryGetValue(device.SerialNumber, out music))
                {
                    music = new AndroidMusicNew(device);
                    instances.Add(device.SerialNumber, music);
                }
                return music;
            }
        }

        /// <summary>
        /// Enters a track that is already on the phone into its media store, so the phone lists it as
        /// music and/or as a ringtone. False when the phone refused it.
        /// </summary>
        public bool AddTrack(Track track)
        {
            return device.Shell("content insert --uri content://media/external/audio/media"
                + " --bind _data:s:" + Adb.ShellQuote(track.FullpathOnDevice)
                + " --bind title:s:" + Adb.ShellQuote(track.Title ?? string.Empty)
                + " --bind is_music:i:" + (track.IsMusic ? 1 : 0)
                + " --bind is_ringtone:i:" + (track.IsRingtone ? 1 : 0)) != null;
        }
    }
}
