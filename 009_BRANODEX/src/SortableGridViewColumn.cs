using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace SortableWPFGridView
{
    /// <summary>
    /// A GridViewColumn that SortableListView can sort on: by SortPropertyName (or the DisplayMemberBinding path),
    /// in DefaultSortDirection first, naturally ("a2" before "a10") when DoNaturalSort.
    /// </summary>
    public class SortableGridViewColumn : GridViewColumn
    {
        public static readonly DependencyProperty SortPropertyNameProperty =
            DependencyProperty.Register("SortPropertyName", typeof(string), typeof(SortableGridViewColumn), new UIPropertyMetadata(""));

        public static readonly DependencyProperty IsDefaultSortColumnProperty =
            DependencyProperty.Register("IsDefaultSortColumn", typeof(bool), typeof(SortableGridViewColumn), new UIPropertyMetadata(false));

        public static readonly DependencyProperty DoNaturalSortProperty =
            DependencyProperty.Register("DoNaturalSort", typeof(bool), typeof(SortableGridViewColumn), new UIPropertyMetadata(true));

        public static readonly DependencyProperty DefaultSortDirectionProperty =
            DependencyProperty.Register("DefaultSortDirection", typeof(ListSortDirection), typeof(SortableGridViewColumn), new UIPropertyMetadata(ListSortDirection.Ascending));

        public static readonly DependencyProperty DragEnabledProperty =
            DependencyProperty.Register("DragEnabled", typeof(bool), typeof(SortableGridViewColumn), new UIPropertyMetadata(false));

        public static readonly DependencyProperty ToolTipProperty =
            DependencyProperty.Register("ToolTip", typeof(object), typeof(SortableGridViewColumn), new UIPropertyMetadata(null));

        public string SortPropertyName
        {
            get { return (string)GetValue(SortPropertyNameProperty); }
            set { SetValue(SortPropertyNameProperty, value); }
        }

        public bool IsDefaultSortColumn
        {
            get { return (bool)GetValue(IsDefaultSortColumnProperty); }
            set { SetValue(IsDefaultSortColumnProperty, value); }
        }

        public bool DoNaturalSort
        {
            get { return (bool)GetValue(DoNaturalSortProperty); }
            set { SetValue(DoNaturalSortProperty, value); }
        }

        public ListSortDirection DefaultSortDirection
        {
            get { return (ListSortDirection)GetValue(DefaultSortDirectionProperty); }
            set { SetValue(DefaultSortDirectionProperty, value); }
        }

        /// <summary>Whether the column header may be dragged to another place.</summary>
        public bool DragEnabled
        {
            get { return (bool)GetValue(DragEnabledProperty); }
            set { SetValue(DragEnabledProperty, value); }
        }

        /// <summary>Tooltip of the column header.</summary>
        public object ToolTip
        {
            get { return GetValue(ToolTipProperty); }
            set { SetValue(ToolTipProperty, value); }
        }
    }
}
