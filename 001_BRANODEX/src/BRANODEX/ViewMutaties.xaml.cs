/*
 * A popup that lists mutation rows from a caller-supplied DataTable, with labels for company,
 * period, code and description. On first render it totals the Amount column over the rows that
 * match the table's default-view filter, shows that total and binds the table. Close is always
 * allowed and help never is. Dragging moves the window and a double-click toggles maximized.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Input;
using System.Windows.Interop;
using System.Windows.Controls;

namespace BRANODEX
{
    public partial class ViewMutaties : Window
    {
        private Miscelaneous MC = new Miscelaneous();
        private DataTable _table;
        public ViewMutaties(string bedrijf, string periode, string code, string mutOms, DataTable table)
        {
            InitializeComponent();
            _table = table;
            lblMutaties.Content = mutOms;
            lblCode.Content = code;
            lblBedrijfsNaam.Content = bedrijf;
            lblJaarPeriode.Content = periode;
        }
        private void ViewMutatiesX_ContentRendered(object sender, EventArgs e)
        {
            double dTotalAmount = 0.0;

            // Select uses the same filter as the default view, so the total covers the same rows
            // the list shows.
            foreach (DataRow dr in _table.Select(_table.DefaultView.RowFilter))
            {
                double dAmount = MC.Null2Double(dr["Amount"], 0.0);
                dTotalAmount += dAmount;
            }

            // "N2" gives two decimals with group separators in the current culture, e.g. 1234.5
            // becomes "1,234.50" under en-US.
            lblSaldo.Content = dTotalAmount.ToString("N2");
            lvPopupDrillDown.DataContext = _table;
        }
        private void btnOpslaan_Click(object sender, RoutedEventArgs e)
        {
        }
        private void CanClose(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
        }
        private void ExecuteClose(object sender, ExecutedRoutedEventArgs e)
        {
            Close();
        }
        private void CanHelp(object sender, CanExecuteRoutedEventArgs e)
        {
            // Help stays disabled, so ExecuteHelp below is never reached through the command.
            e.CanExecute = false;
        }
        private void ExecuteHelp(object sender, ExecutedRoutedEventArgs e)
        {
        }
        private void ViewMutatiesX_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.DragMove();
        }
        private void ViewMutatiesX_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            if (WindowState != WindowState.Maximized)
            {
                WindowState = WindowState.Maximized;
            }
            else
            {
                WindowState = WindowState.Normal;
            }
        }
        private void lvPopupDrillDown_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            // Description and name split the width left by the other three columns, minus 22 each;
            // e.g. a 900-wide list with 300 used gives 600 / 2 - 22 = 278 for each.
            PopupDescription.Width = (lvPopupDrillDown.ActualWidth - PopupJournaalCode.ActualWidth - PopupBedrag.ActualWidth - PopupDatum.ActualWidth) / 2 - 22;
            PopupName.Width = (lvPopupDrillDown.ActualWidth - PopupJournaalCode.ActualWidth - PopupBedrag.ActualWidth - PopupDatum.ActualWidth) / 2 - 22;
        }
    }
}
