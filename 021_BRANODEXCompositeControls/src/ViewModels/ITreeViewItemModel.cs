/*
 * Tree node view model that combines the view model, expansion and selection contracts. Each node
 * links to its Parent and holds child Items of the same interface, so nodes form a hierarchy. It
 * has separate Icon and ExpandedIcon images, and GetPath returns a string.
 */
using System.Collections.Generic;
using System.Windows.Media;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface ITreeViewItemModel : IViewModel, IExpandable, ISelectable
    {
        ITreeViewItemModel Parent { get; }
        IList<ITreeViewItemModel> Items { get; }

        ImageSource Icon { get; }
        ImageSource ExpandedIcon { get; }

        string Name { get; }
        string Label { get; }

        string GetPath();
    }
}
