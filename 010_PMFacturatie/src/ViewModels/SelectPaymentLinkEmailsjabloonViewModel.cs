/*
 * Lets the user pick an invoice email template that supports a payment link, from a list sorted by
 * name and filtered by a search text. It queries the context given to the constructor. On load it
 * preselects the template configured on the given entiteit. A change of Zoektekst reaches the
 * PropertyChanged handler, which reloads the list and clears the selection. Confirm requires a
 * selected template.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    internal class SelectPaymentLinkEmailsjabloonViewModel : DialogViewModel
    {
        private readonly Entiteit _entiteit;
        /// <summary>
        /// The context passed in is used for all queries in this dialog; a null context is refused
        /// in the constructor.
        /// </summary>
        private readonly Entities _dbContext;
        private FactuurEmailsjabloon _selectedEmailsjabloon;
        private string _zoektekst;

        /// <summary>
        /// Gets the observable collection of filtered factuurEmailsjablonen.
        /// </summary>
        public ObservableCollection<FactuurEmailsjabloon> Emailsjablonen { get; } = new ObservableCollection<FactuurEmailsjabloon>();

        public SelectPaymentLinkEmailsjabloonViewModel(Entities dbContext, Entiteit entiteit = null)
        {
            PropertyChanged += SelectPaymentLinkEmailsjabloonViewModel_PropertyChanged;

            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _entiteit = entiteit;

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            WindowTitle = "Selecteer een e-mailsjabloon met betaallink";
            InitialWidth = 400;
            InitialHeight = 700;
            IsReadOnly = true;
        }

        public FactuurEmailsjabloon SelectedEmailsjabloon
        {
            get => _selectedEmailsjabloon;
            set => SetProperty(ref _selectedEmailsjabloon, value);
        }

        public string Zoektekst
        {
            get => _zoektekst;
            set => SetProperty(ref _zoektekst, value);
        }

        protected override void LoadData()
        {
            LoadEmailsjablonen();
            SelectCurrentEmailsjabloon();

            base.LoadData();
        }

        private void LoadEmailsjablonen()
        {
            // The selection is cleared before every reload, and only LoadData restores the
            // entiteit's template, so a search leaves nothing selected.
            SelectedEmailsjabloon = null;

            Emailsjablonen.RemoveAll();

            var filteredEmailsjablonen = _dbContext.FactuurEmailsjablonen.Where(emailsjabloon => emailsjabloon.SupportsPaymentLink);

            if (!string.IsNullOrEmpty(Zoektekst))
            {
                // Wrapping the text in percent signs matches it anywhere in the name, for example
                // "bet" becomes "%bet%"; percent or underscore typed by the user also act as LIKE
                // wildcards.
                var likeExpression = "%" + Zoektekst + "%";
                filteredEmailsjablonen = filteredEmailsjablonen.Where(emailsjabloon => System.Data.Entity.DbFunctions.Like(emailsjabloon.Naam, likeExpression));
            }

            var emailsjablonen = filteredEmailsjablonen.OrderBy(emailsjabloon => emailsjabloon.Naam).ToArray();
            Emailsjablonen.AddRange(emailsjablonen);
        }

        private void SelectCurrentEmailsjabloon()
        {
            // Only runs when an entiteit was passed and has a template ID; if that template is not
            // in the list, nothing is selected and Confirm stays disabled.
            if (_entiteit?.PaymentLinkFactuurEmailsjabloonId != null)
                SelectedEmailsjabloon = Emailsjablonen.FirstOrDefault(emailsjabloon => emailsjabloon.ID == _entiteit.PaymentLinkFactuurEmailsjabloonId.Value);
        }

        protected override bool CanConfirm()
        {
            return SelectedEmailsjabloon != null;
        }

        private void SelectPaymentLinkEmailsjabloonViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(Zoektekst))
            {
                LoadEmailsjablonen();
            }
        }
    }
}
