/*
 * Code-behind for a window that has no logic of its own beyond loading its XAML.
 */
using System.Windows;

namespace BRANODEX.SBRManager.Windows
{
    /// <summary>
    /// Interaction logic for MeldingStatusBerichtstroom.xaml
    /// </summary>
    public partial class MeldingStatusBerichtstroom : Window
    {
        public MeldingStatusBerichtstroom()
        {
            this.InitializeComponent();
        }
    }
}
