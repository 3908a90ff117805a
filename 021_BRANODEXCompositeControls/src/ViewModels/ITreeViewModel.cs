/*
 * Tree view model holding a list of top-level ITreeViewItemModel nodes and a settable
 * SelectedItem. SelectPath takes a string path, and there are separate Clear and ClearSelection
 * methods.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.CompositeControls.ViewModels
{
    public interface ITreeViewModel : IViewModel
    {
        IList<ITreeViewItemModel> Items { get; }
        ITreeViewItemModel SelectedItem { get; set; }

        void SelectPath(String path);
        void Clear();
        void ClearSelection();
    }
}
