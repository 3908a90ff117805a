/*
 * Asks for a key in a password box in a draggable window. OK closes with DialogResult true only
 * when the entry matches a number computed from today's local date; a mismatch shows an error box
 * owned by this window and keeps the dialog open. Cancel closes with false.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX.CompositeControls
{
    public partial class InvoerPMSleuteltjeView : Window
    {
        public InvoerPMSleuteltjeView()
        {
            InitializeComponent();
            txtSleutel.Focus();
        }

        private void cmdCancel_Click(object sender, RoutedEventArgs e)
        {
            DialogResult = false;
            Close();
        }

        private void cmdOK_Click(object sender, RoutedEventArgs e)
        {
            if (txtSleutel.Password != BepaalSleuteltje())
            {
                CompositeControls.Show.Dialog.Error("Incorrecte sleutel!", this);
                return;
            }
            DialogResult = true;
            Close();
        }

        private String BepaalSleuteltje()
        {
            var dag = DateTime.Now.Day;
            var maand = DateTime.Now.Month;
            var jaar = DateTime.Now.Year;
            // The expected key is recomputed on each OK click from the local clock, so it changes
            // at midnight.
            return Convert.ToString((maand * jaar) * dag + dag - jaar - maand);
        }

        private void Grid_MouseDown(object sender, MouseButtonEventArgs e)
        {
            DragMove();
        }
    }
}
