/*
 * Builds a grid's columns and rows to match a Dashboard's ColumnCount and RowCount. The grid
 * arrives through the grid's loaded handler, and the Dashboard arrives when the data context
 * changes. Each path stores its piece and calls the layout builder, so the layout is built by
 * whichever arrives second.
 */
using System.Windows;
using System.Windows.Controls;
using UserInterface.MVVM;

namespace UserInterface.Views
{
    public partial class DashboardView : UserControl
    {
        private Grid grid;

        private Dashboard dashboard;

        public DashboardView()
        {
            InitializeComponent();

            this.DataContextChanged += OnDataContextChanged;
        }

        private void OnDataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            this.dashboard = this.DataContext as Dashboard;
            this.CreaterGridLayout();
        }

        private void OnGridLoaded(object sender, RoutedEventArgs e)
        {
            this.grid = sender as Grid;
            this.CreaterGridLayout();
        }

        private void CreaterGridLayout()
        {
            // Does nothing until both the grid and a Dashboard data context are known; a data
            // context that is not a Dashboard sets the field to null and stops the build.
            if (this.dashboard == null || this.grid == null) { return; }

            // Clearing first keeps repeat calls from stacking definitions; with ColumnCount 3 the
            // grid ends up with exactly three equal star-sized columns.
            this.grid.ColumnDefinitions.Clear();
            for (var i = 0; i < this.dashboard.ColumnCount; i++)
            {
                this.grid.ColumnDefinitions.Add(new ColumnDefinition());
            }

            this.grid.RowDefinitions.Clear();
            for (var i = 0; i < this.dashboard.RowCount; i++)
            {
                this.grid.RowDefinitions.Add(new RowDefinition());
            }
        }
    }
}
