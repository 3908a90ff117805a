/*
 * Generic list view model whose item type must implement IListItemViewModel. It exposes the items
 * as a read-only sequence and a settable SelectedItem of that same type, with separate Clear and
 * ClearSelection methods.
 */
using System.Collections.Generic;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface IListViewModel<TListViewItem> : IViewModel
        where TListViewItem : IListItemViewModel
    {
        IEnumerable<TListViewItem> Items { get; }
        TListViewItem SelectedItem { get; set; }

        void Clear();
        void ClearSelection();
    }
}
