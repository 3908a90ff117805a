/*
 * Code-behind for the certificate register: it creates the view model, keeps it in the public vm
 * field and sets it as DataContext for the bindings.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.CompositeControls;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for Certificatenregister.xaml
    /// </summary>
    public partial class Certificatenregister : UserControl
    {
        public CertificatenregisterViewModel vm;
        public Certificatenregister()
        {
            this.InitializeComponent();

            vm = new CertificatenregisterViewModel();
            DataContext = vm;
        }
    }
}
