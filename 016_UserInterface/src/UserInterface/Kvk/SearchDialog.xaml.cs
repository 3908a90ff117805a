/*
 * View code-behind for the search dialog; clicking reset returns keyboard focus to the
 * registration-number box.
 */
using System.Diagnostics.CodeAnalysis;
using System.Windows.Controls;

namespace UserInterface.Kvk
{
    public partial class SearchDialog : UserControl
    {
        public SearchDialog()
        {
            InitializeComponent();

            ResetButton.Click += (sender, eventArgs) => KvkNumberTextBox.Focus();
        }
    }
}
