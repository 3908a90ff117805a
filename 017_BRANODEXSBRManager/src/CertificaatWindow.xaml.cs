/*
 * Modal dialog for a ServiceCertificaat, whose view model receives the certificate and the
 * AllowMuMa flag. BewaarEvent and AnnuleerEvent are turned into a true or false DialogResult
 * before the window closes, so ShowDialog tells the caller whether the user saved.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.SBR.Manager.Domain.SBRServices;

namespace BRANODEX.SBRManager
{
	/// <summary>
	/// Interaction logic for CertificaatWindow.xaml
	/// </summary>
	public partial class CertificaatWindow : Window
	{
		private CertificaatWindowViewModel vm;

		public CertificaatWindow(ServiceCertificaat certificaat, Boolean AllowMuMa)
		{
			InitializeComponent();
			vm = new CertificaatWindowViewModel(certificaat, AllowMuMa);
			this.DataContext = vm;

			vm.BewaarEvent += new CertificaatWindowViewModel.BewaarEventHandler(vm_BewaarEvent);
			vm.AnnuleerEvent += new CertificaatWindowViewModel.AnnuleerEventHandler(vm_AnnuleerEvent);
		}

		void vm_AnnuleerEvent(object sender, CertificaatWindowViewModel.AnnuleerEventArgs e)
		{
			this.DialogResult = false;
			this.Close();
		}

		void vm_BewaarEvent(object sender, CertificaatWindowViewModel.BewaarEventArgs e)
		{
			this.DialogResult = true;
			this.Close();
		}

	}
}
