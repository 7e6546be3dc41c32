// Stands in for the licensed CSMediaPlayerFramework component, which can't be had: a WPF control
// that decodes nothing and, through the CSVideoPlayer stand-in's code, shows the same line of text
// in place of video.
using System;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using CSMediaPlayer.Common;

namespace CSMediaPlayer
{
    public class MediaPlayer : CSVideoPlayer.PlaybackView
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

        public void Init(string ffmpegLibsPath)
        {
            _ffmpegLibsPath = ffmpegLibsPath;
        }

        public Task Open(Uri uri)
        {
            if (Media.Open(uri, _ffmpegLibsPath))
                MediaOpened?.Invoke(this, new MediaOpenedEventArgs());
            else
                MediaFailed?.Invoke(this, new MediaFailedEventArgs());
            ShowState();
            return Task.CompletedTask;
        }

        public Task Play() { Media.Play(); ShowState(); return Task.CompletedTask; }

        public Task Pause() { Media.Pause(); ShowState(); return Task.CompletedTask; }

        public Task Stop() { Media.Stop(); ShowState(); return Task.CompletedTask; }

        public TimeSpan Position
        {
            get { return Media.Position; }
            set { Media.Position = value; ShowState(); }
        }

        public double Volume
        {
            get { return Media.Volume; }
            set { Media.Volume = value; ShowState(); }
        }

        /// <summary>The rate itself: 1 plays at normal speed.</summary>
        public double SpeedRatio
        {
            get { return Media.Rate; }
            set { Media.Rate = value; ShowState(); }
        }

        /// <summary>Empty until a file is open.</summary>
        public TimeSpan? NaturalDuration
        {
            get { return Media.IsOpen ? Media.Duration : (TimeSpan?)null; }
        }

        /// <summary>
        /// The window goes to full screen with the player filling it, the rest of layoutRoot
        /// hidden; the next call brings it back.
        /// </summary>
        public void FullScreen(MediaPlayer player, Panel layoutRoot)
        {
            var full = ToggleFullScreen(Window.GetWindow(layoutRoot));
            foreach (UIElement child in layoutRoot.Children)
                if (child != player)
                    child.Visibility = full ? Visibility.Collapsed : Visibility.Visible;
            if (full)
                player.SetBinding(HeightProperty, new Binding("ActualHeight") { Source = layoutRoot });
            else
                player.ClearValue(HeightProperty);
        }
    }
}
