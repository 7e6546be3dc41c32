// Stands in for the licensed CSVideoPlayer component, which can't be had: the media properties
// are read from the file by ffprobe (Debian's ffmpeg package).
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Xml.Serialization;

namespace CSMediaProperties
{
    [XmlRoot("ffprobe")]
    public class MediaProperties
    {
        [XmlElement("streams")]
        public Streams Streams { get; set; } = new Streams();

        [XmlElement("format")]
        public Format Format { get; set; } = new Format();

        /// <summary>
        /// Runs ffprobe from ffmpegLibsPath, or from PATH when that is empty; a file it can't read
        /// gives no streams and no tags.
        /// </summary>
        internal static MediaProperties Read(string file, string ffmpegLibsPath)
        {
            var probe = new ProcessStartInfo(
                string.IsNullOrEmpty(ffmpegLibsPath) ? "ffprobe" : Path.Combine(ffmpegLibsPath, "ffprobe"),
                "-v error -print_format xml -show_streams -show_format \"" + file + "\"")
            { UseShellExecute = false, RedirectStandardOutput = true, CreateNoWindow = true };
            try
            {
                using (var process = Process.Start(probe))
                {
                    var xml = process.StandardOutput.ReadToEnd();
                    process.WaitForExit();
                    if (process.ExitCode == 0)
                        return (MediaProperties)new XmlSerializer(typeof(MediaProperties)).Deserialize(new StringReader(xml));
                }
            }
            catch (Win32Exception)
            {
                // No ffprobe where it was looked for: the file can't be read.
            }
            return new MediaProperties();
        }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Streams
    {
        [XmlElement("stream")]
        public Stream[] Stream { get; set; } = new Stream[0];
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Stream
    {
        [XmlAttribute("index")]
        public int Index { get; set; }

        [XmlAttribute("duration")]
        public double Duration { get; set; }
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Format
    {
        [XmlAttribute("duration")]
        public double Duration { get; set; }

        [XmlElement("tag")]
        public Tag[] Tags { get; set; } = new Tag[0];
    }

    [TypeConverter(typeof(ExpandableObjectConverter))]
    public class Tag
    {
        [XmlAttribute("key")]
        public string Key { get; set; }

        [XmlAttribute("value")]
        public string Value { get; set; }
    }
}
