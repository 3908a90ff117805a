/*
 * Base for tree view models whose root items and selection are stored by subclasses. SelectPath
 * walks a slash- or backslash-separated name path down the tree, expanding the nodes along the way
 * and selecting where the walk ends. Clear and ClearSelection reset the items or the selection
 * separately.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.CompositeControls.ViewModels
{
    public abstract class TreeViewModel : ViewModel, ITreeViewModel
    {
        public abstract IList<ITreeViewItemModel> Items { get; protected set; }

        public abstract ITreeViewItemModel SelectedItem { get; set; }

        public void SelectPath(string path)
        {
            // For example, "Root/Sub\\Leaf" becomes Root, Sub, Leaf, and repeated or leading
            // separators produce no empty parts. A null path throws.
            string[] pathParts = path.Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries);

            if (pathParts.Length != 0)
            {
                ITreeViewItemModel parent = null;
                for (int i = 0; i < pathParts.Length; ++i)
                {
                    // Each segment searches the children of the last matched node, or the roots
                    // while nothing has matched yet. The first case-insensitive name match wins.
                    IList<ITreeViewItemModel> parentCollection = parent != null ? parent.Items : Items;

                    ITreeViewItemModel preferedItem = null;
                    for (int itemIndex = 0; itemIndex < parentCollection.Count; ++itemIndex)
                    {
                        if (parentCollection[itemIndex].Name.Equals(pathParts[i], StringComparison.OrdinalIgnoreCase))
                        {
                            preferedItem = parentCollection[itemIndex];
                            break; // Found one already
                        }
                    }

                    if (preferedItem != null)
                    {
                        parent = preferedItem;
                        // Matched nodes before the last segment are expanded, and the last one is
                        // selected. Any previously selected item is not deselected here.
                        if (i < pathParts.Length - 1)
                        {
                            parent.IsExpanded = true;
                        }
                        else if (i == pathParts.Length - 1)
                        {
                            SelectedItem = parent;
                            SelectedItem.IsSelected = true;
                        }
                    }
                    else if (parent != null)
                    {
                        // When a segment has no match, the deepest matched node is selected and
                        // later segments still search its children. So for "A/X/B" with no X under
                        // A, A is selected and then B, if it is under A. If the first segment
                        // fails, later segments search the roots again.
                        SelectedItem = parent;
                        SelectedItem.IsSelected = true;
                    }
                }
            }
        }

        public void Clear()
        {
            // Only the items are replaced; SelectedItem keeps its value until ClearSelection is
            // called.
            Items = new List<ITreeViewItemModel>();
        }

        public void ClearSelection()
        {
            if (SelectedItem != null)
            {
                SelectedItem.IsSelected = false;
                SelectedItem = null;
            }
        }
    }
}
