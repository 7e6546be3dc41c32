/*
 * Wires the window's buttons and sliders to the videoPlayer control and keeps timelineSlider in
 * step with playback. Window_Loaded initializes the player and creates a 200 ms timer whose ticks
 * copy the player's position, in milliseconds, into the slider; Play enables the timer and Stop
 * disables it. Pressing the mouse on the slider pauses those updates so a drag is not overwritten,
 * and releasing it seeks to the chosen millisecond and resumes them. MediaOpened sets the slider's
 * range in the same millisecond unit.
 */
using System;
using System.Diagnostics;
using System.Timers;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CSVideoPlayerExample
{
    /// <summary>
    /// Interaction logic for MainWindow.xaml
    /// </summary>
    public partial class MainWindow : Window
    {
        static System.Timers.Timer _SliderTimer;

        private String _mediafile = "";
        /// <summary>
        /// Cumulative angle in degrees, passed whole to Rotate and never wrapped: three +90 clicks
        /// give 270, a fourth gives 360.
        /// </summary>
        private int _rotate = 0;
        private int _ScaleX = 0;

        public MainWindow()
        {
            InitializeComponent();
            // Registered with handledEventsToo set to true because the Slider's own parts can mark
            // these mouse events handled, which would otherwise keep these handlers from running.
            timelineSlider.AddHandler(Slider.MouseLeftButtonDownEvent, new MouseButtonEventHandler(Slider_MouseLeftButtonDown), true);
            timelineSlider.AddHandler(Slider.MouseLeftButtonUpEvent, new MouseButtonEventHandler(Slider_MouseLeftButtonUp), true);
        }

        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            videoPlayer.UserName = "YOUR_USER_NAME";
            videoPlayer.UserKey = "YOUR_USER_KEY";
            videoPlayer.Init(@"..\..\..\libs\ffmpeg\x64\bin");

            // Repeats every 200 ms; Elapsed is raised on a thread-pool thread, which is why
            // OnTimedEvent goes through the Dispatcher.
            _SliderTimer = new System.Timers.Timer(200);
            _SliderTimer.Elapsed += OnTimedEvent;
            _SliderTimer.AutoReset = true;
        }

        private void cmdOpen_Click(object sender, RoutedEventArgs e)
        {
            Microsoft.Win32.OpenFileDialog dlg = new Microsoft.Win32.OpenFileDialog();

            // Process open file dialog box results
            if (dlg.ShowDialog() != true)
                return;

            // Kept for the properties window; until a file is chosen it stays the empty string.
            _mediafile = dlg.FileName;
            videoPlayer.Open(new Uri(_mediafile));
        }

        private void cmdMediaProperties_Click(object sender, RoutedEventArgs e)
        {
            MediaPropertiesWindow MediaPropertiesWindow = new MediaPropertiesWindow(_mediafile);
            MediaPropertiesWindow.ShowDialog();
        }

        private void cmdPlay_Click(object sender, RoutedEventArgs e)
        {
            videoPlayer.Play();
            // Starts the slider updates; Pause leaves the timer running, while Stop turns it off.
            _SliderTimer.Enabled = true;
        }

        private void cmdPause_Click(object sender, RoutedEventArgs e)
        {
            videoPlayer.Pause();
        }

        private void cmdUnPause_Click(object sender, RoutedEventArgs e)
        {
            videoPlayer.Play();
        }

        private void cmdStop_Click(object sender, RoutedEventArgs e)
        {
            videoPlayer.Stop();
            _SliderTimer.Enabled = false;
        }


        private void cmdFullScreen_Click(object sender, RoutedEventArgs e)
        {
            videoPlayer.FullScreen();
        }

        private void cmdFlip_Click(object sender, RoutedEventArgs e)
        {
            // _ScaleX starts at 0, which is not negative, so the first click passes -1 and each
            // later click toggles between 1 and -1.
            if (_ScaleX < 0)
                _ScaleX = 1;
            else
                _ScaleX = -1;

            videoPlayer.Flip(_ScaleX);
        }

        private void cmdRotate90_Click(object sender, RoutedEventArgs e)
        {
            _rotate += 90;

            videoPlayer.Rotate(_rotate);
        }

        private void cmdRotate90Minus_Click(object sender, RoutedEventArgs e)
        {
            _rotate -= 90;

            videoPlayer.Rotate(_rotate);
        }

        private void ChangeMediaSpeedRatio(object sender, RoutedPropertyChangedEventArgs<double> args)
        {
            // The slider's double is truncated, so 1.9 is passed as 1.
            videoPlayer.SpeedRatio((int)speedRatioSlider.Value);
        }


        private void ChangeMediaVolume(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            videoPlayer.Volume((int)volumeSlider.Value);
        }

        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Cancelling the close and hiding the window keeps it and its player alive.
            e.Cancel = true;
            this.Visibility = Visibility.Hidden;
        }

        // Specify what you want to happen when the Elapsed event is raised.
        private void OnTimedEvent(Object source, ElapsedEventArgs e)
        {
            // BeginInvoke queues the slider update on the UI thread without blocking the timer
            // thread.
            this.Dispatcher.BeginInvoke(new Action(() => {
                timelineSlider.Value = videoPlayer.PositionGet().TotalMilliseconds;
            }));
        }

        private void Slider_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // The slider holds milliseconds and the fraction is dropped: 65000.7 becomes 65000, a
            // TimeSpan of 1 minute 5 seconds.
            int pos = (int)timelineSlider.Value;

            TimeSpan moveTo = new TimeSpan(0, 0, 0, 0, pos);

            videoPlayer.PositionSet(moveTo);

            // Turns back on the updates that MouseLeftButtonDown switched off, after the seek so
            // the next tick reads the new position; this happens even after Stop.
            _SliderTimer.Enabled = true;
        }

        private void videoPlayer_MediaOpened(object sender, CSVideoPlayer.MediaOpenedEventArgs e)
        {
            // Uses the same millisecond unit that the timer writes and the mouse-up handler reads
            // back.
            timelineSlider.Maximum = videoPlayer.NaturalDuration().TotalMilliseconds;
        }


        private void Slider_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // Keeps timer ticks from moving the slider while the user drags it.
            _SliderTimer.Enabled = false;
        }

        private void videoPlayer_MediaChanged(object sender, CSVideoPlayer.MediaOpenedEventArgs e)
        {

        }

        private void videoPlayer_MediaChanging(object sender, CSVideoPlayer.MediaOpeningEventArgs e)
        {

        }

        private void videoPlayer_MediaClosed(object sender, EventArgs e)
        {

        }

        private void videoPlayer_MediaEnded(object sender, EventArgs e)
        {

        }

        private void videoPlayer_MediaFailed(object sender, CSVideoPlayer.MediaFailedEventArgs e)
        {

        }

        private void videoPlayer_MediaInitializing(object sender, CSVideoPlayer.MediaInitializingEventArgs e)
        {

        }

        private void videoPlayer_MediaOpening(object sender, CSVideoPlayer.MediaOpeningEventArgs e)
        {

        }

        private void videoPlayer_MediaReady(object sender, EventArgs e)
        {

        }

        private void videoPlayer_MediaStateChanged(object sender, CSVideoPlayer.MediaStateChangedEventArgs e)
        {

        }

    }
}
