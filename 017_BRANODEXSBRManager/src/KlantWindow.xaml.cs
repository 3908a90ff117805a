/*
 * Edits a klant, either for an existing Bedrijfsnummer or, with the parameterless constructor, in
 * registration mode. Both constructors create the view model and then call Init. The view model's
 * save and cancel events become a true or false DialogResult and close the dialog.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Navigation;
using BRANODEX.SBRManager.ViewModels;

using BRANODEX.SBR.Manager.Domain.SBRServices;
using System.Windows.Controls.Primitives;

namespace BRANODEX.SBRManager
{
    /// <summary>
    /// Interaction logic for KlantWindow.xaml
    /// </summary>
    public partial class KlantWindow : Window
    {
        private KlantWindowViewModel vm;
		
		/// <summary>
		/// Opent venster in normale modus.
		/// </summary>
        public KlantWindow(string Bedrijfsnummer, bool IsIntermediair = false)
        {            
			vm = new KlantWindowViewModel(Bedrijfsnummer, IsIntermediair);
			Init();
        }

        /// <summary>
		/// Opent venster in registratiemode.
        /// </summary>
		public KlantWindow()
		{			
			vm = new KlantWindowViewModel();
			Init();
		}

		/// <summary>
		/// vm must be assigned before Init runs, because Init binds it as DataContext, gives it
		/// this window and subscribes to its events.
		/// </summary>
		private void Init() {
			InitializeComponent();
			this.DataContext = vm;

			vm.window = this;
			vm.BewaarEvent += new KlantWindowViewModel.BewaarEventHandler(vm_BewaarEvent);
			vm.AnnuleerEvent += new KlantWindowViewModel.AnnuleerEventHandler(vm_AnnuleerEvent);
		}

		void vm_AnnuleerEvent(object sender, KlantWindowViewModel.AnnuleerEventArgs e)
		{
			this.DialogResult = false;
			this.Close();
		}

		void vm_BewaarEvent(object sender, KlantWindowViewModel.BewaarEventArgs e)
		{
			this.DialogResult = true;
			this.Close();
		}

		private void Hyperlink_RequestNavigate(object sender, RequestNavigateEventArgs e)
		{
			// The clicked hyperlink's URI is handed to the shell to open.
			System.Diagnostics.Process.Start(e.Uri.ToString());
		}
    }
}
