/*
 * Sets up the dialog for the settings that govern how amounts for an invoice period are calculated
 * when invoice agreements are continued. It keeps a reference to the shared continuation view
 * model, reports no validation errors and always allows confirming.
 */
using System.ComponentModel;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	internal class ContinueerFactuurafsprakenBerekeningBedragenViewModel : DialogViewModel, IDataErrorInfo
	{
		private ContinueerFactuurafsprakenViewModel _ContinueerFactuurafsprakenvm;
		/// <summary>
		/// IDataErrorInfo indexer returning null for every column, so no field is ever flagged as
		/// invalid.
		/// </summary>
		public string this[string columnName] => null;

		public string Error => null;
		public ContinueerFactuurafsprakenViewModel ContinueerFactuurafsprakenvm { get => _ContinueerFactuurafsprakenvm; set => SetProperty(ref _ContinueerFactuurafsprakenvm, value); }

		public ContinueerFactuurafsprakenBerekeningBedragenViewModel(ContinueerFactuurafsprakenViewModel vm)
		{
			ContinueerFactuurafsprakenvm = vm;
			InitialWidth = 585;
			InitialHeight = 400;
			WindowTitle = "Instellingen voor berekening bedragen factuurperiode";
			IsOkCancel = false;
		}

		protected override void LoadData()
		{
			base.LoadData();
		}

		public override bool IsValid => true;

		/// <summary>
		/// Confirming only depends on IsValid, which is always true, so the confirm action is never
		/// blocked.
		/// </summary>
		protected override bool CanConfirm()
		{
			return IsValid;
		}
		protected override void Confirm()
		{
			base.Confirm();
		}
	}
}
