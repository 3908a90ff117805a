using System.Windows;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Melding dat een bericht is afgeleverd, met de afbeelding van het afleverpad.
    /// </summary>
    public partial class MeldingAflevering : Window
    {
        public MeldingAflevering()
        {
            InitializeComponent();
        }
    }
}
