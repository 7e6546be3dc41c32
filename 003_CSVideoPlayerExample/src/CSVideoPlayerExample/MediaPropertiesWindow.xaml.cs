/*
 * Shows a media file's details in a Windows Forms PropertyGrid hosted inside this WPF window. The
 * constructor sets up its own VideoPlayerWPF with the same user values and ffmpeg path as the main
 * window and reads the file through GetDeatils. It writes each stream's duration and any "title"
 * tag to debug output, then binds the result to the grid with all items expanded.
 */
using CSMediaProperties;
using Microsoft.Win32;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Input;

namespace CSVideoPlayerExample
{
    /// <summary>
    /// Interaction logic for MediaPropertiesWindow.xaml
    /// </summary>
    public partial class MediaPropertiesWindow : Window
    {
        public MediaPropertiesWindow(String file)
        {
            InitializeComponent();

            System.Windows.Forms.PropertyGrid propertyGrid = new System.Windows.Forms.PropertyGrid();
            propertyGrid.Dock = System.Windows.Forms.DockStyle.Fill;

            // The grid is a Windows Forms control, so it is shown through the wfHost interop host.
            this.wfHost.Child = propertyGrid;

            CSVideoPlayer.VideoPlayerWPF videoPlayer = new CSVideoPlayer.VideoPlayerWPF();

            videoPlayer.UserName = "YOUR_USER_NAME";
            videoPlayer.UserKey = "YOUR_USER_KEY";
            videoPlayer.Init(@"..\..\..\libs\ffmpeg\x64\bin");

            CSMediaProperties.MediaProperties mediaProperties = videoPlayer.GetDeatils(file);
            foreach (var stream in mediaProperties.Streams.Stream)
            {
                Debug.WriteLine("stream.Duration index " + stream.Index);
                Debug.WriteLine(stream.Duration);
            }

            // The null check keeps Value from being read when no tag has the key "title"; the
            // second lookup repeats the same search.
            if (mediaProperties.Format.Tags.FirstOrDefault(tag => tag.Key == "title") != null)
            {
                Debug.WriteLine("ID3 tag title");
                Debug.WriteLine(mediaProperties.Format.Tags.FirstOrDefault(tag => tag.Key == "title").Value);
            }

            propertyGrid.SelectedObject = mediaProperties;
            propertyGrid.ExpandAllGridItems();
        }
    }
}
