/*
 * Lets a user review the users that PersoneelService reports as active and sign them off, one at a
 * time or all at once. LoadData fetches the list through the dialog's DbContext, passing the
 * current user's ID. Each sign-off command asks for confirmation and then clears DatumAangemeld
 * and Computer on the loaded entities. Nothing is written until Confirm calls SaveModel, and
 * Confirm is enabled only while the context reports changes.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class ActieveGebruikersViewModel : DialogViewModel
    {
        /// <summary>
        /// Passed to GetActieveGebruikers in LoadData; this class does nothing else with it.
        /// </summary>
        private int currentGebruikerID;

        #region ModelPropertys
        private List<Personeelslid> gebruikers;
        public List<Personeelslid> Gebruikers
        {
            get { return gebruikers; }
            set
            {
                gebruikers = value;
                RaisePropertyChanged(nameof(Gebruikers));
            }
        }

        #endregion

        #region Commands
        public ICommand GebruikerAfmeldenCommand { get; private set; }
        public ICommand AlleGebruikersAfmeldenCommand { get; private set; }
        #endregion

        public ActieveGebruikersViewModel(int currentGebruikerID)
        {
            this.WindowTitle = "Beheer van actieve gebruikers";
            this.InitialWidth = 800;
            this.InitialHeight = 600;
            this.Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Users48.png";

            this.currentGebruikerID = currentGebruikerID;
            this.isEntityValidationEnabled = false;
        }

        protected override void CreateCommands()
        {
            base.CreateCommands();
            this.GebruikerAfmeldenCommand = new RelayCommand(param => MeldGebruikerAf(param as Personeelslid));
            // The all-users command is enabled only once the list is loaded and at least one user
            // still has a DatumAangemeld value.
            this.AlleGebruikersAfmeldenCommand = new RelayCommand(param => MeldAlleGebruikersAf(), param => Gebruikers != null && Gebruikers.Any(p => p.DatumAangemeld != null));
        }

        protected override void LoadData()
        {
            var personeelService = new PersoneelService(DbContext);
            Gebruikers = personeelService.GetActieveGebruikers(currentGebruikerID);

            base.LoadData();
        }

        private void MeldGebruikerAf(Personeelslid gebruiker)
        {
            var result = WindowService.Current.ShowConfirmationDialog(string.Format("\r\nWeet u zeker dat u gebruiker {0} wilt afmelden?", gebruiker.VolledigeNaam));
            // Any result other than an explicit true, such as false or null from the dialog,
            // leaves the user unchanged.
            if (result != true) return;

            gebruiker.DatumAangemeld = null;
            gebruiker.Computer = null;
        }

        private void MeldAlleGebruikersAf()
        {
            var result = WindowService.Current.ShowConfirmationDialog("\r\nWeet u zeker dat u alle gebruikers wilt afmelden?");
            if (result != true) return;

            // Clears every user in the list. Users who are already signed off simply keep their
            // null values.
            foreach (var g in Gebruikers)
            {
                g.DatumAangemeld = null;
                g.Computer = null;
            }
        }

        protected override bool CanConfirm()
        {
            return HasChanges();
        }

        protected override void Confirm()
        {
            // If saving fails the dialog stays open, so the cleared fields are not lost.
            if (!SaveModel())
                return;

            base.Confirm();
        }

    }
}
