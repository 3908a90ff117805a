using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// ViewModel for the Abonnementregel
    /// </summary>
    public class AbonnementregelEditViewModel : DialogViewModel
    {
        /// <summary>
        /// Local variable for the abonnementregel id
        /// </summary>
        private int abonnementregelID;

        /// <summary>
        /// Local variable for Abonnementregel
        /// </summary>
        private Abonnementregel abonnementregel;

        /// <summary>
        /// Gets or sets the abonnementregel
        /// </summary>
        public Abonnementregel Abonnementregel
        {
            get
            {
                return abonnementregel;
            }

            set
            {
                abonnementregel = value;
                RaisePropertyChanged(nameof(Abonnementregel));
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="AbonnementregelEditViewModel"/> class
        /// </summary>
        /// <param name="abonnementregelID">The abonnementregel id</param>
        public AbonnementregelEditViewModel(int abonnementregelID)
        {
            this.abonnementregelID = abonnementregelID;
            WindowTitle = "Abonnementsregel";

            InitialWidth = 600;
            InitialHeight = 680;
        }

        /// <summary>
        /// Creates all the commands for the ViewModel
        /// </summary>
        protected override void CreateCommands()
        {
        }

        /// <summary>
        /// Loads the current abonnementregel
        /// </summary>
        protected override void LoadData()
        {
            // With an ID of zero or less nothing is loaded, Abonnementregel stays null, and
            // CanConfirm stays false.
            if (abonnementregelID > 0)
            {
                // Factuurafspraak and Artikel are loaded together with the regel, so the dialog
                // can show them without further queries.
                Abonnementregel =
                    DbContext.Abonnementregels
                        .Include(r => r.Factuurafspraak)
                        .Include(r => r.Artikel)
                        .SingleOrDefault(r => r.ID == abonnementregelID);

                // The regel's invoice links are loaded with their Factuur into the context, so the
                // regel's navigation to its facturen can show them.
                DbContext.AbonnementregelFacturen
                    .Where(a => a.AbonnementregelID == abonnementregelID)
                    .Include(a => a.Factuur)
                    .Load();
            }

            base.LoadData();
        }

        /// <summary>
        /// Checks if confirm command can execute
        /// </summary>
        /// <returns>True if confirm command can execute, otherwise false</returns>
        protected override bool CanConfirm()
        {
            return Abonnementregel != null && HasChanges() && IsValid;
        }

        /// <summary>
        /// Confirms the selection and closes the dialog
        /// </summary>
        protected override void Confirm()
        {
            // The dialog only closes after a save that succeeded; on failure it stays open with
            // the user's edits.
            if (SaveModel() == false)
            {
                return;
            }

            base.Confirm();
        }
    }
}
