using System.Windows.Controls;
using BRANODEX.Domain;
using PM_Facturatie.Domain.Constants;
using PM_Facturatie.Domain.Dtos;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FactuurafspraakView.xaml
    /// </summary>
    public partial class FactuurafspraakView : UserControl
    {
        #region Constructors

        /// <summary>
        /// InitializeComponent builds the view from its XAML; this file adds no further logic.
        /// </summary>
        public FactuurafspraakView()
        {
            InitializeComponent();
        }

        #endregion // Constructors
    }
}
