/*
 * Drives a media player control named MediaPlayer from the window's buttons and sliders: open,
 * play, pause, resume, stop, full screen, speed and volume. A 200 ms timer copies the playback
 * position in milliseconds onto the timeline slider. Play starts the timer and stop halts it.
 * Pressing the slider stops updates so a drag isn't overwritten, and releasing it seeks to the
 * slider's value and restarts them. Opening media sets the slider's maximum to the duration in the
 * same millisecond units.
 */
using CSMediaPlayer;
using CSMediaPlayer.Common;
using System;
using System.Timers;
using System.Windows;
using System.Windows.Input;
using Microsoft.Win32;
using Timer = System.Timers.Timer;
namespace CSMediaPlayerFrameworkExampleWPF
{
    /// <summary>
    /// Interaction logic for MainWindow.xaml
    /// </summary>
    public partial class MainWindow 
    {
        /// <summary>
        /// Static, so every window shares one timer, and each constructor replaces it with a new
        /// one.
        /// </summary>
        private static Timer SliderTimer;

        public MainWindow()
        {
            InitializeComponent();
            MediaPlayer.Init("..\\..\\..\\libs\\ffmpeg\\x64\\bin");
            SliderTimer = new Timer(200);
            SliderTimer.Elapsed += OnTimedEvent;
            SliderTimer.AutoReset = true;
            // Passing true runs these handlers even for mouse events the slider has already marked
            // handled.
            timelineSlider.AddHandler(MouseLeftButtonDownEvent, new MouseButtonEventHandler(Slider_MouseLeftButtonDown), true);
            timelineSlider.AddHandler(MouseLeftButtonUpEvent, new MouseButtonEventHandler(Slider_MouseLeftButtonUp), true);
        }

        private async void cmdOpen_Click(object sender, RoutedEventArgs e)
        {
            Microsoft.Win32.OpenFileDialog openFileDialog = new OpenFileDialog();
            // ShowDialog returns a nullable bool, so a cancelled or closed dialog skips opening.
            if (openFileDialog.ShowDialog() == true) await MediaPlayer.Open(new Uri(openFileDialog.FileName));
            
        }

        private async void cmdPlay_Click(object sender, RoutedEventArgs e)
        {
            await MediaPlayer.Play();
            // The timer starts only after Play completes, so the first position read comes from
            // playing media.
            SliderTimer.Enabled = true;
        }

        private async void cmdPause_Click(object sender, RoutedEventArgs e)
        {
            await MediaPlayer.Pause();
        }

        private async void cmdUnPause_Click(object sender, RoutedEventArgs e)
        {
            await MediaPlayer.Play();
        }

        private async void cmdStop_Click(object sender, RoutedEventArgs e)
        {
            await MediaPlayer.Stop();
            SliderTimer.Enabled = false;
        }

        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Cancelling the close and hiding the window keeps the window and its player alive
            // instead of destroying them.
            e.Cancel = true;
            this.Visibility = Visibility.Hidden;
        }

        private void cmdFullScreen_Click(object sender, RoutedEventArgs e)
        {
            MediaPlayer.FullScreen(MediaPlayer, layoutRoot); 
        }

        private void OnTimedEvent(object source, ElapsedEventArgs e)
        {
            // Elapsed fires on a thread-pool thread, so the slider update is queued onto the UI
            // thread.
            this.Dispatcher.BeginInvoke(new Action(() =>
            {
                timelineSlider.Value = MediaPlayer.Position.TotalMilliseconds;
            }));
        }

        private void Slider_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            int SliderValue = (int)timelineSlider.Value;
            // The slider holds milliseconds; for example, a value of 1500.7 truncates to 1500, a
            // seek to 1.5 seconds.
            TimeSpan ts = new TimeSpan(0, 0, 0, 0, SliderValue);
            MediaPlayer.Position = ts;
            // Updates resume only after the seek, so the slider doesn't jump back to the old
            // position mid-drag.
            SliderTimer.Enabled = true;
        }

        private void Slider_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            SliderTimer.Enabled = false;
        }
        
        private void ChangeMediaSpeedRatio(object sender, RoutedPropertyChangedEventArgs<double> args)
        {
            MediaPlayer.SpeedRatio = speedRatioSlider.Value;
        }
        
        private void ChangeMediaVolume(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            MediaPlayer.Volume = volumeSlider.Value;
        }

        private void MediaPlayer_MediaOpened(object sender, MediaOpenedEventArgs e)
        {
            Console.WriteLine(MediaPlayer.NaturalDuration.Value.TotalMilliseconds);
            // A 90-second file gives a maximum of 90000, which matches the units used for seeking
            // and updates.
            timelineSlider.Maximum = MediaPlayer.NaturalDuration.Value.TotalMilliseconds;
        }

        private void MediaPlayer_MediaChanged(object sender, MediaOpenedEventArgs e)
        {
            
        }

        private void MediaPlayer_MediaChanging(object sender, MediaOpeningEventArgs e)
        {
            
        }

        private void MediaPlayer_MediaClosed(object sender, EventArgs e)
        {
            
        }

        private void MediaPlayer_MediaEnded(object sender, EventArgs e)
        {
            
        }

        private void MediaPlayer_MediaFailed(object sender, MediaFailedEventArgs e)
        {
            
        }

        private void MediaPlayer_MediaInitializing(object sender, MediaInitializingEventArgs e)
        {
            
        }

        private void MediaPlayer_MediaOpening(object sender, MediaOpeningEventArgs e)
        {
            
        }

        private void MediaPlayer_MediaReady(object sender, EventArgs e)
        {
        }

        private void MediaPlayer_MediaStateChanged(object sender, MediaStateChangedEventArgs e)
        {
        }
    }
}
