// Stands in for the licensed CSVideoPlayer component, which can't be had: the event argument
// types its players' events carry.
using System;

namespace CSVideoPlayer
{
    public class MediaOpenedEventArgs : EventArgs { }

    public class MediaOpeningEventArgs : EventArgs { }

    public class MediaFailedEventArgs : EventArgs { }

    public class MediaInitializingEventArgs : EventArgs { }

    public class MediaStateChangedEventArgs : EventArgs { }
}
