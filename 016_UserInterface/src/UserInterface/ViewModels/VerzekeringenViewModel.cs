/*
 * Lets the user view, add and remove the Verzekering records of the current relatie from
 * ApplicationState. LoadData pulls that relatie's records into the context's Local collection.
 * OnLoaded wraps that collection in a filtered view, and Create and Delete change the same
 * collection, so the view follows both. IsActief switches the filter between records with
 * IsVervallen false and records with IsVervallen true.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Data;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    public class VerzekeringenViewModel : WindowViewModel
    {
        private ListCollectionView verzekeringen;
        private Verzekering currentVerzekering;
        private bool isActief;

        public ListCollectionView Verzekeringen
        {
            get { return verzekeringen; }
            set
            {
                verzekeringen = value;
                RaisePropertyChanged(nameof(Verzekeringen));
            }
        }

        public Verzekering CurrentVerzekering
        {
            get { return currentVerzekering; }
            set
            {
                currentVerzekering = value;
                RaisePropertyChanged(nameof(CurrentVerzekering));
            }
        }

        public bool IsActief
        {
            get { return isActief; }
            set
            {
                // Unchanged values return early, so the list is refreshed and listeners are
                // notified only on a real change.
                if (value == isActief)
                    return;

                isActief = value;
                // The filter reads IsActief each time it runs, so Refresh re-applies it. The null
                // check covers the constructor, which sets IsActief before OnLoaded has created
                // the view.
                Verzekeringen?.Refresh();
                RaisePropertyChanged(nameof(IsActief));
            }
        }

        public ICommand CreateCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        public VerzekeringenViewModel()
        {
            WindowTitle = "Verzekeringen";
            WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

            IsActief = true;            
            // Without mutation rights on Registratie the window is read-only.
            IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.Registratie);
        }

        protected override void CreateCommands()
        {
            // Create is enabled only while IsValid holds. Delete receives the item to remove as
            // the command parameter.
            CreateCommand = new RelayCommand(param => Create(), param => IsValid);
            DeleteCommand = new RelayCommand(param => Delete(param as Verzekering));
        }

        protected override void LoadData()
        {
            // Load fills DbContext.Verzekeringen.Local with only the current relatie's records,
            // and OnLoaded builds the view on that collection.
            DbContext.Verzekeringen
                .Where(v => v.RelatieID == ApplicationState.Current.Relatie.ID)
                .Load();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Example: with IsActief true, an item with IsVervallen false passes (false == !true).
            // With IsActief false, only items with IsVervallen true are shown.
            Verzekeringen = new ListCollectionView(DbContext.Verzekeringen.Local)
            {
                Filter = l => ((Verzekering)l).IsVervallen == !IsActief
            };
        }

        private void Create()
        {
            // Switches the list to the IsVervallen false items before the new one is added.
            IsActief = true;
            var verzekering = new Verzekering { RelatieID = ApplicationState.Current.Relatie.ID };

            // The flag is on only for the duration of this Add call.
            SelectAddedEntitiesInList = true;
            DbContext.Verzekeringen.Add(verzekering);
            SelectAddedEntitiesInList = false;
        }

        private void Delete(Verzekering verzekering)
        {
            // A null dialog result counts as a refusal, so nothing is removed unless the user
            // confirms.
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, verzekering)).GetValueOrDefault())
                return;

            DbContext.Verzekeringen.Remove(verzekering);
        }

        protected override bool OnSaving()
        {
            foreach (Verzekering verzekering in DbContext.Verzekeringen.Local)
            {
            }

            return true;
        }
    }
}
