/*
 * Base for list view models whose items and selection are stored by subclasses. Clear deselects
 * the current item and then replaces the items with an empty sequence.
 */
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.CompositeControls.ViewModels
{
    public abstract class ListViewModel<TListViewItem>
        : ViewModel,
        IListViewModel<TListViewItem>
        where TListViewItem : IListItemViewModel
    {
        public abstract IEnumerable<TListViewItem> Items { get; protected set; }

        public abstract TListViewItem SelectedItem { get; set; }

        public virtual void Clear()
        {
            ClearSelection();
            Items = Enumerable.Empty<TListViewItem>();
        }

        public virtual void ClearSelection()
        {
            if (SelectedItem != null)
            {
                // The item's own IsSelected flag is reset before SelectedItem is cleared, so the
                // item no longer reports itself as selected.
                TListViewItem selectedItem = SelectedItem;
                selectedItem.IsSelected = false;
                SelectedItem = default;
            }
        }
    }
}
