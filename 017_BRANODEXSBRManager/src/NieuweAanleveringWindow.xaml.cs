/*
 * Window for a new aanlevering, opened empty or filled in from a calling application with client
 * number, document, mapping, taxonomy, message type and XBRL parameters. Both constructors build
 * the view model and then wire SluitEvent and DataContext in initialiseer. Every close is gated by
 * vm.CanSluit. A close that goes ahead may request a fiat notification for the generated document.
 * It then copies log or concerned data into public fields and deletes the view model's temporary
 * files.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using BRANODEX.SBR.Manager.Domain;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using System.ComponentModel;
using BRANODEX.CompositeControls;
using BRANODEX.SBRManager.ViewModels;

namespace BRANODEX.SBRManager
{
	/// <summary>
	/// Interaction logic for NieuweAanleveringWindow.xaml
	/// </summary>
	public partial class NieuweAanleveringWindow : Window
	{
		private NieuweAanleveringWindowViewModel vm;

		/// <summary>
		/// Window_Closing sets at most one of these two fields, preferring LogData when the view
		/// model has it; otherwise they keep their earlier value.
		/// </summary>
		public String LogData;
		public String ConcernedData;

		public NieuweAanleveringWindow()
		{
			InitializeComponent();

			vm = new NieuweAanleveringWindowViewModel();
			initialiseer();
		}

		public NieuweAanleveringWindow(string KlantNummer, string Document, string Mapping, string TaxonomyIdentifier, BerichtSoort SoortBericht, BRANODEX.SBR.Manager.Domain.SBRServices.XBRLParameters xbrlParameters, string originalBerichtsoort)
		{
			InitializeComponent();

			vm = new NieuweAanleveringWindowViewModel(KlantNummer, Document, Mapping, TaxonomyIdentifier, SoortBericht, xbrlParameters, originalBerichtsoort);
			initialiseer();
		}

		private void initialiseer()
		{
			vm.SluitEvent += new NieuweAanleveringWindowViewModel.SluitEventHandler(vm_SluitEvent);
			this.DataContext = vm;
		}

		void vm_SluitEvent(object sender, NieuweAanleveringWindowViewModel.SluitEventArgs e)
		{
			// CanSluit is checked here and again in Window_Closing, so a refused close leaves the
			// window open on both paths.
			if (!vm.CanSluit())
				return;

			// An InvalidOperationException from Close is caught and ignored, leaving the window as
			// it is.
			try
			{
				Close();
			}
			catch (System.InvalidOperationException)
			{
			}
		}

		private void Window_Closing(object sender, CancelEventArgs e)
		{
			if (!vm.CanSluit())
			{
				e.Cancel = true;
				return;
			}

			// A notification is requested only for a nonzero GeneratedDocument with company or
			// intermediary fiattering set. The returned message is shown only when it is longer
			// than one character.
			if (vm.GeneratedDocument != 0)
			{
				if (vm.Aanlevering.FiatteringBedrijf || vm.Aanlevering.FiatteringIntermediair)
				{
					String infomessage = CommonService.Current.SBR.sendFiatNotificationIfNeeded(CommonService.Current.Credentials, vm.GeneratedDocument);
					if (infomessage != null && infomessage.Length > 1)
						BRANODEX.CompositeControls.Show.Dialog.Information(infomessage, App.GetActiveWindow());
				}
			}

			if (vm.LogData != null)
				LogData = vm.LogData;
			else if (vm.Aanlevering != null && !string.IsNullOrEmpty(vm.Aanlevering.ConcernedData))
				ConcernedData = vm.Aanlevering.ConcernedData;
			// Runs on every close that was not cancelled above, after the result fields are
			// filled.
			vm.tmpFiles.Delete(); 
		}

		private void Popup_Opened(object sender, EventArgs e)
		{
			Filter.Focus();
		}

		private void Filter_KeyDown(object sender, KeyEventArgs e)
		{
			// Pressing Return in the client filter selects the client, just as a mouse down on the
			// grid does.
			if (e.Key == Key.Return || e.Key == Key.Return)
				vm.SelecteerKlantCommand.Execute(null);
		}

		private void DataGrid_MouseDown(object sender, MouseButtonEventArgs e)
		{
			vm.SelecteerKlantCommand.Execute(null);
		}

		private void DataGrid_MouseDoubleClick(object sender, MouseButtonEventArgs e)
		{
			// The double click is marked handled so it goes no further; the mouse down before it
			// has already selected the client.
			e.Handled = true;
		}
		
		private void Window_ContentRendered(object sender, EventArgs e)
		{
			// If the view model reports an error once content is rendered, the window closes at
			// once, still passing through Window_Closing and CanSluit.
			if (vm.IsFout)
				Close();
		}

		private void cmdHelp(object sender, RoutedEventArgs e)
		{
			BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();
			misc.PM_ShowHelp("http://help.example/BRANODEX-SBR-Manager/sbr-manager-hoofdscherm.html#nieuwe-aanlevering");
		}

		private void ShowSBRManager_Click(object sender, RoutedEventArgs e)
		{
			// After informing the user, opens a separate, non-modal SBR Manager window next to
			// this one.
			BRANODEX.CompositeControls.Show.Dialog.Information("U kunt nu in de SBR Manager snel iets controleren. Zodra u de nieuwe aanlevering echter verwerkt dan sluit de SBR-Manager. U komt dan terug in de aanroepende applicatie.",this);
			SBRManagerWindow wSBRManager = new SBRManagerWindow(null);
			wSBRManager.Show();
		}
	}
}
