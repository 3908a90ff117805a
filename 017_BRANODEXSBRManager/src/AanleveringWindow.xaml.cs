/*
 * Shows one aanlevering in a window that its view model drives. The view model is built from the
 * passed ServiceAanlevering and set as DataContext. When it raises SluitEvent, the window disposes
 * it and closes. The help button opens a fixed help page.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SBRManager.ViewModels;
using System.ComponentModel;

namespace BRANODEX.SBRManager
{
    /// <summary>
    /// Interaction logic for AanleveringWindow.xaml
    /// </summary>
	public partial class AanleveringWindow : Window
	{
		private AanleveringWindowViewModel vm;
		private Miscelaneous misc = new Miscelaneous();

		public AanleveringWindow(ServiceAanlevering aanlevering)
		{
			InitializeComponent();

			vm = new AanleveringWindowViewModel(aanlevering);
			vm.SluitEvent += new AanleveringWindowViewModel.SluitEventHandler(vm_SluitEvent);
			this.DataContext = vm;
		}

		/// <summary>
		/// The view model is disposed before Close, and the window keeps no other use for it after
		/// this point.
		/// </summary>
		private void vm_SluitEvent(object sender, AanleveringWindowViewModel.SluitEventArgs e)
		{
			vm.Dispose();

			Close();
		}

		private void Window_Closing(object sender, CancelEventArgs e)
		{
		}
		
		private void cmdHelp(object sender, System.Windows.RoutedEventArgs e)
		{
			BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();
			misc.PM_ShowHelp("http://help.example/BRANODEX-SBR-Manager/sbr-manager-hoofdscherm.html#aanlevering");
		}
	}
}
