using System.Windows;

namespace CSMediaPlayerFrameworkExampleWPF
{
    /// <summary>
    /// Interaction logic for App.xaml
    /// </summary>
    public partial class App : Application
    {
    }
}
