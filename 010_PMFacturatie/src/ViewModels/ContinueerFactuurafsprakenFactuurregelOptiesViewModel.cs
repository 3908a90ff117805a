/*
 * Sets up the dialog for the invoice line text settings used when invoice agreements are
 * continued. It shares the parent continuation view model, fixes the window size and title, and
 * never reports validation errors.
 */
using System.ComponentModel;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
	internal class ContinueerFactuurafsprakenFactuurregelOptiesViewModel : DialogViewModel, IDataErrorInfo
	{
		private ContinueerFactuurafsprakenViewModel _ContinueerFactuurafsprakenvm;

		public string Error => null;
		public ContinueerFactuurafsprakenViewModel ContinueerFactuurafsprakenvm { get => _ContinueerFactuurafsprakenvm; set => SetProperty(ref _ContinueerFactuurafsprakenvm, value); }

		/// <summary>
		/// Returns null for any column, so the view shows no per-field validation errors.
		/// </summary>
		public string this[string columnName] => null;

		public ContinueerFactuurafsprakenFactuurregelOptiesViewModel(ContinueerFactuurafsprakenViewModel vm)
		{
			ContinueerFactuurafsprakenvm = vm;
			InitialHeight = 350;
			InitialWidth = 550;
			WindowTitle = "Instellingen voor factuurregeltekst";
			IsOkCancel = false;
		}

		protected override void LoadData()
		{
			base.LoadData();
		}

		public override bool IsValid => true;

		/// <summary>
		/// Always confirmable, because IsValid is a constant true.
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
