// Stands in for the licensed CSVideoPlayer component, which can't be had: the WPF side that its
// stand-in players share, one line of text in place of video and the window's full screen.
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Threading;

namespace CSVideoPlayer
{
    public class PlaybackView : Border
    {
        protected readonly Playback Media = new Playback();
        private readonly TextBlock _line = new TextBlock
        {
            Foreground = Brushes.White,
            TextWrapping = TextWrapping.Wrap,
            HorizontalAlignment = HorizontalAlignment.Center,
            VerticalAlignment = VerticalAlignment.Center
        };
        private readonly DispatcherTimer _repaint = new DispatcherTimer { Interval = TimeSpan.FromMilliseconds(200) };

        public PlaybackView()
        {
            Background = Brushes.Black;
            Child = _line;
            _repaint.Tick += (sender, e) => ShowState();
            Loaded += (sender, e) => _repaint.Start();
            Unloaded += (sender, e) => _repaint.Stop();
            ShowState();
        }

        protected void ShowState()
        {
            _line.Text = Media.ToString();
        }

        /// <summary>
        /// The window goes to full screen, no border and maximised, and the next call brings it
        /// back; true when it went to full screen.
        /// </summary>
        protected static bool ToggleFullScreen(Window window)
        {
            var full = window.WindowStyle != WindowStyle.None;
            window.WindowStyle = full ? WindowStyle.None : WindowStyle.SingleBorderWindow;
            window.WindowState = full ? WindowState.Maximized : WindowState.Normal;
            return full;
        }
    }
}
