// Stands in for the licensed CSVideoPlayer component, which can't be had: a WPF control that
// decodes nothing and shows, in place of video, the same line of text as VideoPlayerWinForm.
using System;
using System.Windows;
using CSMediaProperties;

namespace CSVideoPlayer
{
    public class VideoPlayerWPF : PlaybackView
    {
        private string _ffmpegLibsPath;

        public event EventHandler<MediaOpenedEventArgs> MediaOpened;
        public event EventHandler<MediaOpenedEventArgs> MediaChanged;
        public event EventHandler<MediaOpeningEventArgs> MediaChanging;
        public event EventHandler MediaClosed;
        public event EventHandler MediaEnded;
        public event EventHandler<MediaFailedEventArgs> MediaFailed;
        public event EventHandler<MediaInitializingEventArgs> MediaInitializing;
        public event EventHandler<MediaOpeningEventArgs> MediaOpening;
        public event EventHandler MediaReady;
        public event EventHandler<MediaStateChangedEventArgs> MediaStateChanged;

        /// <summary>Kept; no key is accepted, so the player stays unregistered.</summary>
        public string UserName { get; set; }
        public string UserKey { get; set; }

        public void Init(string ffmpegLibsPath)
        {
            _ffmpegLibsPath = ffmpegLibsPath;
        }

        public void Open(Uri uri)
        {
            if (Media.Open(uri, _ffmpegLibsPath))
                MediaOpened?.Invoke(this, new MediaOpenedEventArgs());
            else
                MediaFailed?.Invoke(this, new MediaFailedEventArgs());
            ShowState();
        }

        public void Play() { Media.Play(); ShowState(); }

        public void Pause() { Media.Pause(); ShowState(); }

        public void Stop() { Media.Stop(); ShowState(); }

        public TimeSpan PositionGet() { return Media.Position; }

        public void PositionSet(TimeSpan position) { Media.Position = position; ShowState(); }

        public TimeSpan NaturalDuration() { return Media.Duration; }

        /// <summary>Tenths of normal speed, as VideoPlayerWinForm takes it.</summary>
        public void SpeedRatio(int speed) { Media.Rate = speed / 10.0; ShowState(); }

        public void Volume(int volume) { Media.Volume = volume; ShowState(); }

        public void Rotate(int degrees) { Media.Rotation = degrees; ShowState(); }

        public void Flip(int scaleX) { Media.ScaleX = scaleX; ShowState(); }

        public void FullScreen() { ToggleFullScreen(Window.GetWindow(this)); }

        public MediaProperties GetDeatils(string file)
        {
            return MediaProperties.Read(file, _ffmpegLibsPath);
        }
    }
}
