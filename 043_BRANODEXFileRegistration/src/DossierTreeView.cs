using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;

namespace BRANODEX.File.Registration
{
    /// <summary>
    /// Shows a dossier tree view model (its DataContext): each node with its icon and label; the nodes' IsExpanded and
    /// IsSelected follow the tree.
    /// </summary>
    public class DossierTreeView : TreeView
    {
        public DossierTreeView()
        {
            SetBinding(ItemsSourceProperty, new Binding("Items"));

            var panel = new FrameworkElementFactory(typeof(StackPanel));
            panel.SetValue(StackPanel.OrientationProperty, Orientation.Horizontal);
            var icon = new FrameworkElementFactory(typeof(Image));
            icon.SetValue(WidthProperty, 16.0);
            icon.SetValue(HeightProperty, 16.0);
            icon.SetValue(MarginProperty, new Thickness(0, 0, 4, 0));
            icon.SetBinding(Image.SourceProperty, new Binding("Icon"));
            var label = new FrameworkElementFactory(typeof(TextBlock));
            label.SetBinding(TextBlock.TextProperty, new Binding("Label"));
            panel.AppendChild(icon);
            panel.AppendChild(label);
            ItemTemplate = new HierarchicalDataTemplate { ItemsSource = new Binding("Items"), VisualTree = panel };

            var itemStyle = new Style(typeof(TreeViewItem));
            itemStyle.Setters.Add(new Setter(TreeViewItem.IsExpandedProperty, new Binding("IsExpanded") { Mode = BindingMode.TwoWay }));
            itemStyle.Setters.Add(new Setter(TreeViewItem.IsSelectedProperty, new Binding("IsSelected") { Mode = BindingMode.TwoWay }));
            ItemContainerStyle = itemStyle;
        }
    }
}
