// Stands in for the licensed CSVideoPlayer component, which can't be had: it decodes nothing, but
// keeps what a player is told and runs a playback clock over the length ffprobe reads.
using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using CSMediaProperties;

namespace CSVideoPlayer
{
    /// <summary>
    /// The state that the stand-in players share: the open file, the playback clock and the
    /// settings, and the line of text shown in place of video.
    /// </summary>
    public class Playback
    {
        private readonly Stopwatch _clock = new Stopwatch();
        private TimeSpan _startPosition;
        private double _rate = 1;
        private string _file = "";
        private string _state = "stopped";

        public bool IsOpen => _file.Length > 0;
        public TimeSpan Duration { get; private set; }
        public double Volume { get; set; } = 0.5;
        public int Rotation { get; set; }
        public int ScaleX { get; set; } = 1;

        /// <summary>Reads the file's length; false when ffprobe finds no stream in it.</summary>
        public bool Open(Uri uri, string ffmpegLibsPath)
        {
            var file = uri.IsFile ? uri.LocalPath : uri.AbsoluteUri;
            var properties = MediaProperties.Read(file, ffmpegLibsPath);
            if (properties.Streams.Stream.Length == 0)
                return false;
            _file = file;
            Duration = TimeSpan.FromSeconds(properties.Format.Duration);
            Stop();
            return true;
        }

        public void Play()
        {
            _clock.Start();
            _state = "playing";
        }

        public void Pause()
        {
            MoveTo(Position, running: false);
            _state = "paused";
        }

        public void Stop()
        {
            MoveTo(TimeSpan.Zero, running: false);
            _state = "stopped";
        }

        /// <summary>The clock runs at Rate and stops at the end of the media.</summary>
        public TimeSpan Position
        {
            get
            {
                var position = _startPosition + TimeSpan.FromTicks((long)(_clock.Elapsed.Ticks * _rate));
                if (position < Duration)
                    return position;
                if (_clock.IsRunning)
                {
                    MoveTo(Duration, running: false);
                    _state = "ended";
                }
                return Duration;
            }
            set
            {
                MoveTo(value < TimeSpan.Zero ? TimeSpan.Zero : value > Duration ? Duration : value, _clock.IsRunning);
            }
        }

        public double Rate
        {
            get { return _rate; }
            set
            {
                MoveTo(Position, _clock.IsRunning);
                _rate = value;
            }
        }

        public override string ToString()
        {
            return string.Format(CultureInfo.InvariantCulture,
                @"{0} - {1} {2:hh\:mm\:ss\.f} / {3:hh\:mm\:ss\.f} - volume {4}, speed {5}, rotation {6}, flip {7} - unregistered",
                IsOpen ? Path.GetFileName(_file) : "no media", _state, Position, Duration, Volume, Rate, Rotation, ScaleX);
        }

        private void MoveTo(TimeSpan position, bool running)
        {
            _startPosition = position;
            _clock.Reset();
            if (running)
                _clock.Start();
        }
    }
}
