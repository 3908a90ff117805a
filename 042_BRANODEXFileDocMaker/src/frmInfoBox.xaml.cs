/*
 * Draggable WPF window whose cancel button sets a public flag to true.
 */
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.File.DocMaker
{
    public partial class frmInfoBox : Window
    {
        public frmInfoBox()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Nothing in this class resets the flag.
        /// </summary>
        public bool bInfoBoxProcedureCancel = false;

        private void Window_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // DragMove needs the left button held, which this event guarantees.
            DragMove();
        }

        private void cmdAnnuleren_Click(object sender, RoutedEventArgs e)
        {
            bInfoBoxProcedureCancel = true;
        }

        private void cmdAnnuleren_MouseMove(object sender, MouseEventArgs e)
        {
            this.Cursor = Cursors.Arrow;
            // OverrideCursor applies across the whole application and stays after the pointer
            // leaves the button.
            Mouse.OverrideCursor = this.Cursor;
        }
    }
}
