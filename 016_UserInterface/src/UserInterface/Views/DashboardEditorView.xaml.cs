/*
 * Code-behind for a WPF dashboard editor that sizes a Grid's rows and columns from the view
 * model's dashboard and handles a few input events. On load it takes the DataContext as the view
 * model and focuses the list box. When the grid loads, it builds the row and column definitions
 * and subscribes to the dashboard, so any later change to ColumnCount or RowCount rebuilds them.
 * The Delete key runs the view model's delete command, and a panel height box raises heights below
 * 80 to 80 when it loses focus.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

using UserInterface.ViewModels;

namespace UserInterface.Views;

public partial class DashboardEditorView : UserControl
{
    #region ctor

    public DashboardEditorView()
    {
        InitializeComponent();

        Loaded += OnLoaded;
    }

    #endregion

    #region event handlers

    private void OnLoaded(object sender, RoutedEventArgs e)
    {
        this.viewModel = this.DataContext as DashboardEditorViewModel;

        this.listBox.Focus();
    }

    private void OnGridLoaded(object sender, RoutedEventArgs e)
    {
        this.grid = sender as Grid;

        // The layout is built and the dashboard watched only if OnLoaded has already captured the
        // view model; otherwise nothing is built and no later count change rebuilds the grid.
        if (this.viewModel != null && this.viewModel.Dashboard != null)
        {
            this.CreaterGridLayout();

            this.viewModel.Dashboard.PropertyChanged += OnDashboardPropertyChanged;
        }
    }

    private void OnDashboardPropertyChanged(object sender, PropertyChangedEventArgs e)
    {
        if (e.PropertyName == nameof(viewModel.Dashboard.ColumnCount) ||
            e.PropertyName == nameof(viewModel.Dashboard.RowCount))
        {
            this.CreaterGridLayout();
        }
    }

    /// <summary>
    /// Clearing before re-adding means each rebuild yields exactly ColumnCount columns and RowCount
    /// rows of default size; for example, 3 and 2 give a 3×2 grid. A count of zero or less leaves
    /// that collection empty.
    /// </summary>
    private void CreaterGridLayout()
    {
        this.grid.ColumnDefinitions.Clear();

        var columncount = this.viewModel.Dashboard.ColumnCount;

        for (int i = 0; i < columncount; i++)
        {
            this.grid.ColumnDefinitions.Add(new ColumnDefinition());
        }

        this.grid.RowDefinitions.Clear();

        var rowcount = this.viewModel.Dashboard.RowCount;

        for (int i = 0; i < rowcount; i++)
        {
            this.grid.RowDefinitions.Add(new RowDefinition());
        }
    }

    private void OnListBoxPreviewKeyDown(object sender, KeyEventArgs e)
    {
        if (this.viewModel == null)
        {
            return;
        }

        if (e.Key == Key.Delete)
        {
            if (this.viewModel.DeleteCommand.CanExecute(null))
            {
                this.viewModel.DeleteCommand.Execute(null);
            }

            // Delete is marked handled even when the command cannot run, so the list box never
            // acts on the key itself.
            e.Handled = true;
        }
    }

    private void OnPanelHeightTextBoxLostFocus(object sender, RoutedEventArgs e)
    {
        var textBox = sender as TextBox;

        if (textBox == null)
        {
            return;
        }

        // Blank text is skipped, leaving the panel's height unchanged.
        if (string.IsNullOrWhiteSpace(textBox.Text))
        {
            return;
        }

        var panel = textBox.DataContext as UserInterface.MVVM.DashboardPanel;

        if (panel == null)
        {
            return;
        }

        // A typed 50 becomes 80, while 120 stays as it is.
        if (panel.Height < 80)
        {
            panel.Height = 80;
        }
    }

    #endregion

    #region fields

    private Grid? grid;

    private DashboardEditorViewModel? viewModel;

    #endregion
}
