// Stands in for the licensed CSMediaPlayerFramework component, which can't be had: the event
// argument types its player's events carry.
using System;

namespace CSMediaPlayer.Common
{
    public class MediaOpenedEventArgs : EventArgs { }

    public class MediaOpeningEventArgs : EventArgs { }

    public class MediaFailedEventArgs : EventArgs { }

    public class MediaInitializingEventArgs : EventArgs { }

    public class MediaStateChangedEventArgs : EventArgs { }
}
