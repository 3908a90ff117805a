/*
 * List item view model that combines IViewModel and ISelectable and adds a Name and a Label.
 */
using BRANODEX.CompositeControls;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IListItemViewModel : IViewModel, ISelectable
    {
        string Name { get; }
        string Label { get; }
    }
}
