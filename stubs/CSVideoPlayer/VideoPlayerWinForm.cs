// Stands in for the licensed CSVideoPlayer component, which can't be had: a Windows Forms control
// that decodes nothing and paints, in place of video, one line of text that it keeps as its Text.
using System;
using System.Drawing;
using System.Threading.Tasks;
using System.Windows.Forms;
using CSMediaProperties;

namespace CSVideoPlayer
{
    /// <summary>
    /// Each call passes its setting to a private Playback clock and then rebuilds the painted text
    /// from it, and a 200 ms timer does the same so the shown position keeps moving. Of the events
    /// declared here, only MediaOpened and MediaFailed are raised, both from Open.
    /// </summary>
    public class VideoPlayerWinForm : Control
    {
        private readonly Playback _media = new Playback();
        private readonly Timer _repaint = new Timer { Interval = 200 };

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

        public VideoPlayerWinForm()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            ForeColor = Color.White;
            _repaint.Tick += (sender, e) => ShowState();
            _repaint.Start();
            ShowState();
        }

        public string FFmpegLibsPath { get; set; }
        public string UserName { get; set; }
        public string UserKey { get; set; }

        /// <summary>Keeps the name and key; no key is accepted, so the player stays unregistered.</summary>
        public void Init(string userName, string userKey, string ffmpegLibsPath)
        {
            UserName = userName;
            UserKey = userKey;
            FFmpegLibsPath = ffmpegLibsPath;
        }

        public void Open(Uri uri)
        {
            if (_media.Open(uri, FFmpegLibsPath))
                MediaOpened?.Invoke(this, new MediaOpenedEventArgs());
            else
                MediaFailed?.Invoke(this, new MediaFailedEventArgs());
            ShowState();
        }

        public void Play() { _media.Play(); ShowState(); }

        public void Pause() { _media.Pause(); ShowState(); }

        public void Stop() { _media.Stop(); ShowState(); }

        public TimeSpan PositionGet() { return _media.Position; }

        public void PositionSet(TimeSpan position) { _media.Position = position; ShowState(); }

        public TimeSpan NaturalDuration() { return _media.Duration; }

        /// <summary>Tenths of normal speed: 10 plays at normal speed.</summary>
        public void SpeedRatio(int speed) { _media.Rate = speed / 10.0; ShowState(); }

        public void Volume(int volume) { _media.Volume = volume; ShowState(); }

        public void Rotate(int degrees) { _media.Rotation = degrees; ShowState(); }

        public void Flip(int scaleX) { _media.ScaleX = scaleX; ShowState(); }

        public Task<MediaProperties> GetDeatils(string file)
        {
            return Task.Run(() => MediaProperties.Read(file, FFmpegLibsPath));
        }

        private void ShowState()
        {
            Text = _media.ToString();
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                _repaint.Dispose();
            base.Dispose(disposing);
        }
    }
}
