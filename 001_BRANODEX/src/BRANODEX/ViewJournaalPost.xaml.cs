/*
 * A popup that shows the rows of a caller-supplied DataTable under labels for company, period,
 * code and description. The caller sets bShowFiscaal and periodeGeblokkeerd before the window
 * renders. They are read in ContentRendered, which binds the table, shows or hides the blocked
 * icon and collapses the fiscal column. Double-clicking a row writes that row's Code into _args as
 * an "-i" pair, sets startJournaalposten and closes the window, so the caller reads both fields
 * once the window is gone.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX
{
    public partial class ViewJournaalPost : Window
    {
        private Miscelaneous MC = new Miscelaneous();

        /// <summary>
        /// Read only in ContentRendered, so it has to be set before the window renders.
        /// </summary>
        public bool bShowFiscaal = true;
        private DataTable _table;

        /// <summary>
        /// The caller's argument array. A row double-click can replace it with a resized copy, so
        /// the caller must read this field and not its own earlier reference.
        /// </summary>
        public string[] _args;
        public bool startJournaalposten;
        public bool periodeGeblokkeerd;
        public ViewJournaalPost(string bedrijf, string periode, string code, string oms, DataTable table, string[] args)
        {
            InitializeComponent();

            lblDetails.Content = oms;
            _table = table;
            _args = args;
            lblBedrijfsNaam.Content = bedrijf;
            lblCode.Content = code;
            lblJaarPeriode.Content = periode;
        }
        private void ViewJournaalPostX_ContentRendered(object sender, EventArgs e)
        {
            // Binding waits until the content has rendered, so the caller's flags are already in
            // place.
            lvPopupBalance.DataContext = _table;
            imgBlocked.Visibility = Visibility.Hidden;
            if (periodeGeblokkeerd)
            {
                imgBlocked.Visibility = Visibility.Visible;
            }

            if (!bShowFiscaal)
            {
                // A width of 0 hides the fiscal column, and the sizing call below then gives that
                // space to the remark column.
                PopupFiscaal.Width = 0.0;
            }

            // Called directly with nulls to size the remark column once; the handler never reads
            // its arguments.
            lvPopupBalance_SizeChanged(null, null);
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
            e.CanExecute = false;
        }
        private void ExecuteHelp(object sender, ExecutedRoutedEventArgs e)
        {
        }
        private void ViewJournaalPostX_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.DragMove();
        }

        private void ViewJournaalPostX_MouseDoubleClick(object sender, MouseButtonEventArgs e)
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
        private void lvPopupBalance_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // The selection is set from the double-click position first, so the Code lookup reads
            // the item that was clicked.
            lvPopupBalance.SelectedItem = MC.GetListViewItem(lvPopupBalance, e.GetPosition(lvPopupBalance));
            var sGLCode = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromListView(lvPopupBalance), "Code")?.ToString();

            if (sGLCode != null)
            {
                // Array.Resize keeps the first twelve entries, so a longer array is cut and a
                // shorter one is padded with nulls; with 10 args, slots 10 and 11 become null, 12
                // is "-i" and 13 is the code.
                Array.Resize(ref _args, 14);
                _args[12] = "-i";
                _args[13] = sGLCode;
            }
            // Set even when no Code was found, in which case _args stays unchanged.
            startJournaalposten = true;
            Close();
        }

        private void lvPopupBalance_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            // The remark column takes what the six other columns leave, minus 22; e.g. a 1000-wide
            // list with 700 used by the other columns gives 278.
            PopupRemark.Width = lvPopupBalance.ActualWidth - PopupCode.ActualWidth - PopupAmount.ActualWidth - PopupFiscaal.ActualWidth - PopupJournal.ActualWidth - PopupRecat.ActualWidth - PopupSaldo.ActualWidth -22;
        }
    }
}
