/*
 * Tree view item handlers that keep a newly selected item scrolled into view and block automatic
 * bring-into-view while the tree is scrolling sideways. SelectionChanged and RequestBringIntoView
 * both locate the ScrollViewer inside the enclosing TreeView on first use and cache it, so later
 * calls on this dictionary instance reuse that viewer. ScrollChanged records the latest horizontal
 * change for RequestBringIntoView to read. GetTreeview walks up the visual tree and
 * GetScrollViewer searches down it.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Controls.Primitives;

namespace BRANODEX
{
    public partial class TreeViewEvents : ResourceDictionary
    {
        /// <summary>
        /// Cached on the first successful lookup and never reset.
        /// </summary>
        ScrollViewer scrollViewer;

        double CurrentVerticalChange;
        double CurrentHorizontalChange;

        public TreeViewEvents()
        {
            InitializeComponent();
        }

        private void DoScroll(object sender, ScrollEventArgs e)
        {

        }

        void SelectionChanged(object sender, RoutedPropertyChangedEventArgs<object> e)
        {
            if (scrollViewer == null)
            {
                scrollViewer = GetScrollViewer(sender as TreeViewItem);
                if (scrollViewer == null) return; // Still couldnt find a scroll viewer. So give up.
            }

            TreeViewItem item = e.NewValue as TreeViewItem;
            if (item == null) return;

            if (!item.IsDescendantOf(scrollViewer)) return;
            // IsDescendantOf is checked first because TransformToAncestor throws when the viewer
            // is not an ancestor. p is the item's top-left relative to the viewport; adding the
            // offsets turns it into a position within the scrolled content.
            Point p = item.TransformToAncestor(scrollViewer).Transform(new Point(0, 0));
            Vector v = new Vector(p.X + scrollViewer.HorizontalOffset, p.Y + scrollViewer.VerticalOffset);
            TreeView tv = GetTreeview(item);

            // Scrolls only when the item's top lies above or below the visible range, then places
            // that top at the viewport's top. Example: offset 100, viewport height 200, item at
            // p.Y 250 gives v.Y 350, past 300, so the viewer scrolls to 350.
            if ((scrollViewer.VerticalOffset + scrollViewer.ViewportHeight) < v.Y || scrollViewer.VerticalOffset > v.Y)
            {
                scrollViewer.ScrollToVerticalOffset(v.Y);
                scrollViewer.ScrollToHorizontalOffset(scrollViewer.HorizontalOffset);
            }
        }

        void ScrollChanged(object sender, ScrollChangedEventArgs e)
        {
            CurrentHorizontalChange = e.HorizontalChange;
            CurrentVerticalChange = e.VerticalChange;
        }

        void RequestBringIntoView(object sender, RequestBringIntoViewEventArgs e)
        {
            if (scrollViewer == null)
            {
                scrollViewer = GetScrollViewer(sender as TreeViewItem);
                if (scrollViewer == null) return; // Still couldnt find a scroll viewer. So give up.
            }

            // A nonzero last horizontal change, say 15, marks the request handled so the default
            // bring-into-view does not run; after a purely vertical scroll the change is 0 and the
            // request goes ahead.
            if (CurrentHorizontalChange != 0)
            {
                e.Handled = true;
            }
        }

        ScrollViewer GetScrollViewer(DependencyObject treeview)
        {
            if (treeview == null)
            {
                return null;
            }

            DependencyObject _treeView = treeview;

            if (_treeView is TreeViewItem)
            {
                _treeView = GetTreeview(treeview as TreeViewItem);
                if (_treeView == null) return null;
            }

            // Depth-first search over visual children: each child's subtree is searched before its
            // next sibling, and the first ScrollViewer met wins.
            int count = VisualTreeHelper.GetChildrenCount(_treeView);

            for (int i = 0; i < count; i++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(_treeView, i);

                if (child is ScrollViewer)
                {
                    return child as ScrollViewer;
                }

                ScrollViewer scrollViewer = GetScrollViewer(child);

                if (scrollViewer != null)
                {
                    return scrollViewer;
                }
            }

            return null;
        }

        TreeView GetTreeview(TreeViewItem child)
        {
            DependencyObject parent = child;

            while (parent != null)
            {
                if (parent is TreeView)
                {
                    return (TreeView)parent;
                }

                parent = VisualTreeHelper.GetParent(parent);
            }

            return null;
        }
    }
}
