/*
 * Extends the grid's text column so that each generated cell TextBlock gets a context menu with
 * one item. That item's data context comes from the column's own Binding, and clicking it passes
 * that value to the Command property. The item's Header is bound to its own DataContext and
 * formatted through HeaderStringFormat, so the menu shows the cell's value. The menu does not open
 * when the cell text is empty.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Windows.Input;


namespace BRANODEX.Controls;

public class DataGridCommandColumn : DataGridTextColumn
{
    public ICommand Command
    {
        get => (ICommand)GetValue(CommandProperty);
        set => SetValue(CommandProperty, value);
    }

    public static readonly DependencyProperty CommandProperty =
        DependencyProperty.Register("Command", typeof(ICommand), typeof(DataGridCommandColumn), new UIPropertyMetadata(null));

    protected override FrameworkElement GenerateElement(DataGridCell cell, object dataItem)
    {
        // The cast holds because the base text column builds a TextBlock as its display element.
        var textBlock = (TextBlock)base.GenerateElement(cell, dataItem);
        textBlock.ContextMenuOpening += OnContextMenuOpening;

        //Context Menu on the cell (TextBlock)
        var contextMenu = new ContextMenu();

        //Menu item on the context menu
        var contextMenuItem = new MenuItem
        {
            HeaderStringFormat = "Ga naar {0}"
        };
        contextMenu.Items.Add(contextMenuItem);

        //add a click handler
        contextMenuItem.Click += OnMenuItemClick;

        //take the datacontext
        ApplyBinding(contextMenuItem, FrameworkElement.DataContextProperty);

        //make a binding for Header
        var dataBindingHeader = new Binding("DataContext") { Source = contextMenuItem };
        // Binding Header to the item's own DataContext makes the header follow whatever value
        // ApplyBinding placed there.
        contextMenuItem.SetBinding(HeaderedItemsControl.HeaderProperty, dataBindingHeader);

        //set the context menu on the cell
        textBlock.ContextMenu = contextMenu;

        return textBlock;
    }

    private void OnContextMenuOpening(object sender, ContextMenuEventArgs e)
    {
        var textBlock = sender as TextBlock;
        var menuItem = textBlock.ContextMenu.Items[0] as MenuItem;
        // Marking the event handled stops the menu from opening, so an empty cell never offers the
        // item.
        if (string.IsNullOrEmpty(textBlock.Text))
        {
            e.Handled = true;
        }
    }

    private void OnMenuItemClick(object sender, RoutedEventArgs e)
    {
        var menuItem = sender as MenuItem;

        // If no command is set or the bound value is null, the click does nothing.
        if (Command is not null && menuItem.DataContext is not null)
        {
            Command.Execute(menuItem.DataContext);
        }
    }

    /// <summary>
    /// Puts the column's Binding onto the target property, or clears any binding there when the
    /// column has none, so the target always mirrors the column.
    /// </summary>
    internal void ApplyBinding(DependencyObject target, DependencyProperty property)
    {
        // copy binding
        var binding = Binding;
        if (binding is null)
        {
            BindingOperations.ClearBinding(target, property);
        }
        else
        {
            BindingOperations.SetBinding(target, property, binding);
        }
    }
}
