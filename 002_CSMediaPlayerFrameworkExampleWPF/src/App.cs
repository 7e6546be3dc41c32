using System.Windows;

namespace CSMediaPlayerFrameworkExampleWPF
{
    /// <summary>
    /// An empty Application subclass with no startup window defined here.
    /// </summary>
    public partial class App : Application
    {
    }
}
