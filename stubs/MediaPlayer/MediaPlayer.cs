// STAND-IN for Windows Media Player, through which the ring makers play the music they cut. There
// is no Windows Media Player here, so this player is silent: it plays nothing and keeps its state
// and position by a clock. Play() enters "transitioning" and leaves it for "playing" 10 ms later,
// at once for the user; at the end of the file (its length read through TagLib#) it stops.
using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace quameVik.CoreFoundation
{
    public enum WMPPlayState
    {
        wmppsUndefined,
        wmppsStopped,
        wmppsPlaying,
        wmppsTransitioning
    }

    public enum PlaySource
    {
        Local
    }

    public interface IWMPPlayer
    {
        Playlist CurrentUserPlaylist { get; set; }
        WMPPlayState PlayState { get; }
        Playlist AddUserPlaylist(string name);
        Playlist GetUserPlaylist(string name);
    }

    public interface IWMPControls
    {
        /// <summary>Seconds from the start of the file.</summary>
        double CurrentPosition { get; set; }
        void Play();
        void Stop();
    }

    public class Playlist
    {
        internal readonly List<string> Items = new List<string>();

        internal Playlist(string name)
        {
            Name = name;
        }

        public string Name { get; private set; }

        public void Add(string file)
        {
            Items.Add(file);
        }

        public void Clear()
        {
            Items.Clear();
        }
    }

    public class WMPMedia
    {
        internal readonly double Duration;

        internal WMPMedia(string url, double duration)
        {
            sourceURL = url;
            Duration = duration;
        }

        public string sourceURL { get; private set; }
    }

    public class MediaPlayStateChangedEventArgs : EventArgs
    {
        public MediaPlayStateChangedEventArgs(WMPPlayState newPlayState)
        {
            NewPlayState = newPlayState;
        }

        public WMPPlayState NewPlayState { get; private set; }
    }

    public class MediaPlayer : IWMPPlayer, IWMPControls
    {
        private static readonly TimeSpan TransitionTime = TimeSpan.FromMilliseconds(10);
        private readonly Dictionary<string, Playlist> playlists = new Dictionary<string, Playlist>();
        private readonly Stopwatch clock = Stopwatch.StartNew();
        private WMPPlayState state = WMPPlayState.wmppsStopped;
        // The position in seconds at the clock time 'mark'; while playing it runs on from there.
        private double position;
        private TimeSpan mark;

        public event EventHandler<MediaPlayStateChangedEventArgs> PlayStateChange;

        public Playlist CurrentUserPlaylist { get; set; }
        public PlaySource PlaySource { get; set; }
        public WMPMedia CurrentMedia { get; private set; }

        public WMPPlayState PlayState
        {
            get { Update(); return state; }
        }

        public double CurrentPosition
        {
            get
            {
                Update();
                return state == WMPPlayState.wmppsPlaying ? position + (clock.Elapsed - mark).TotalSeconds : position;
            }
            set
            {
                Update();
                position = Math.Max(value, 0);
                if (state == WMPPlayState.wmppsPlaying)
                    mark = clock.Elapsed;
            }
        }

        public Playlist AddUserPlaylist(string name)
        {
            Playlist playlist = new Playlist(name);
            playlists[name] = playlist;
            return playlist;
        }

        public Playlist GetUserPlaylist(string name)
        {
            Playlist playlist;
            playlists.TryGetValue(name, out playlist);
            return playlist;
        }

        /// <summary>Plays the first file of the current playlist from its start.</summary>
        public void Play()
        {
            if (CurrentUserPlaylist == null || CurrentUserPlaylist.Items.Count == 0)
                return;
            string file = CurrentUserPlaylist.Items[0];
            CurrentMedia = new WMPMedia(file, ReadDuration(file));
            position = 0;
            mark = clock.Elapsed + TransitionTime;
            SetState(WMPPlayState.wmppsTransitioning);
        }

        public void Stop()
        {
            Update();
            position = 0;
            SetState(WMPPlayState.wmppsStopped);
        }

        private void Update()
        {
            if (state == WMPPlayState.wmppsTransitioning && clock.Elapsed >= mark)
                SetState(WMPPlayState.wmppsPlaying);
            if (state == WMPPlayState.wmppsPlaying && CurrentMedia.Duration > 0
                && position + (clock.Elapsed - mark).TotalSeconds >= CurrentMedia.Duration)
            {
                position = 0;
                SetState(WMPPlayState.wmppsStopped);
            }
        }

        private void SetState(WMPPlayState newState)
        {
            if (state == newState)
                return;
            state = newState;
            if (PlayStateChange != null)
                PlayStateChange(this, new MediaPlayStateChangedEventArgs(newState));
        }

        // Seconds, or 0 when the length cannot be read.
        private static double ReadDuration(string file)
        {
            try
            {
                using (TagLib.File media = quameVik.Taglib.File.Read(file))
                    return media.Properties != null ? media.Properties.Duration.TotalSeconds : 0;
            }
            catch (Exception)
            {
                return 0;
            }
        }
    }
}
