/*
 * Lets the user choose the invoice template: either the default template (IsDefaultSjabloon, on
 * from the start) or one specific Factuursjabloon. A template ID passed to the constructor is
 * loaded in LoadData. The select command opens FactuursjabloonSelectViewModel and, once that
 * dialog is confirmed, reloads the chosen template from this dialog's own DbContext. Confirm needs
 * either the default option or a chosen template.
 */
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class FactuurbasissjabloonSelectViewModel : DialogViewModel
	{
        #region Properties

	    /// <summary>
	    /// Starting at true means the dialog can be confirmed right away without picking a
	    /// template.
	    /// </summary>
	    private bool isDefaultSjabloon = true;
        public bool IsDefaultSjabloon
        {
            get { return this.isDefaultSjabloon; }
            set
            {
                this.isDefaultSjabloon = value;
                this.RaisePropertyChanged(nameof(this.IsDefaultSjabloon));
            }
        }

        private Factuursjabloon factuursjabloon;
        public Factuursjabloon Factuursjabloon
        {
            get { return this.factuursjabloon; }
            set
            {
                this.factuursjabloon = value;
                this.RaisePropertyChanged(nameof(this.Factuursjabloon));
            }
        }

        public ICommand SelectFactuursjabloonCommand { get; private set; }

        #endregion

        private readonly int? factuursjabloonID;

        public FactuurbasissjabloonSelectViewModel(int? factuursjabloonID)
        {
            this.WindowTitle = "Factuursjabloon";
            this.InitialWidth = 570;
            this.InitialHeight = 350;
            this.factuursjabloonID = factuursjabloonID;
        }

        #region Methods protected

        protected override void CreateCommands()
        {
            this.SelectFactuursjabloonCommand = new RelayCommand(param => this.SelectFactuursjabloon());
        }

        protected override void LoadData()
        {
            // Without an ID, nothing is preselected; an ID that matches no template leaves
            // Factuursjabloon null.
            if (this.factuursjabloonID.HasValue)
                this.Factuursjabloon = this.DbContext.Factuursjablonen.SingleOrDefault(f => f.ID == this.factuursjabloonID.Value);

            base.LoadData();
        }

        #endregion

        #region Methods private

        private void SelectFactuursjabloon()
        {
            var dialogViewModel = new FactuursjabloonSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The template is queried again by ID so that the instance held here comes from
                // this view model's DbContext, not from the selection dialog.
                this.Factuursjabloon = this.DbContext.Factuursjablonen.SingleOrDefault(f => f.ID == dialogViewModel.CurrentSjabloon.ID);
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        #endregion

        #region Methods overriden

        protected override bool CanConfirm()
        {
            return this.IsDefaultSjabloon || this.Factuursjabloon != null;
        }

        #endregion
	}
}
