// Stand-in for WPF's PresentationCore under Mono, continued (see UIElement.cs): the handler type of a routed event
// that a control of 078 declares (AnnualSettlementFormsControl.GetLoadedUserControl), so that Mono can load it.
namespace System.Windows
{
    public delegate void RoutedEventHandler(object sender, RoutedEventArgs e);
}
