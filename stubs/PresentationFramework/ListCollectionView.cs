// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the list view type of a view-model
// field (016's KlantBatchInvoerViewModel.relaties), so that Mono can load the view model's class. Nothing is filtered.
namespace System.Windows.Data
{
    public class ListCollectionView
    {
    }
}
