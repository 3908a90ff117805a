// Stand-in for WPF's RoutedCommand (PresentationCore) under Mono, which has no WPF: the keyboard commands that 076's day
// registration keeps in shared fields, so that Mono can load that window. No command can be executed with it.
namespace System.Windows.Input
{
    public class RoutedCommand { }
}
