/*
 * Lists staff for tariff editing, filtered by active state, name search, entity, department and
 * function, and opens PersoneelEditViewModel for the selected person. Entity, department and
 * function are each picked in their own select dialog and cleared by a command enabled only while
 * a value is set; each change re-runs LoadPersoneel through the property setter. The list comes
 * from PersoneelService, is narrowed by the filters and leaves out anyone AuthenticationService
 * reports as administrator.
 */
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class PersoneelstarievenViewModel : WindowViewModel
    {
        #region Fields and properties

        private string zoektekst = "";
        private bool isActief = true;
        private List<Personeelslid> personeel;
        private Personeelslid personeelslid;
        private Entiteit entiteit;
        private Afdeling afdeling;
        private Functie functie;

        #endregion

        #region Constructors

        public PersoneelstarievenViewModel()
        {
            WindowTitle = "Personeelstarieven";
            IsReadOnly = true;
        }

        #endregion

        #region Methods

        protected override void CreateCommands()
        {
            SelectEntiteitCommand = new RelayCommand((param) =>
            {
                SelectEntiteit();
            });
            // Clearing sets the property to null, and its setter reloads the list without that
            // filter; the second lambda keeps the command disabled while nothing is set.
            ClearEntiteitCommand = new RelayCommand((param) => Entiteit = null, (param) => Entiteit != null);
            SelectAfdelingCommand = new RelayCommand((param) =>
            {
                SelectAfdeling();
            });
            ClearAfdelingCommand = new RelayCommand((param) => Afdeling = null, (param) => Afdeling != null);
            SelectFunctieCommand = new RelayCommand((param) =>
            {
                SelectFunctie();
            });
            ClearFunctieCommand = new RelayCommand((param) => Functie = null, (param) => Functie != null);
            // This can-execute check is why Select reads Personeelslid.ID without a null test.
            SelectCommand = new RelayCommand((param) =>
            {
                Select();
            }, (param) => Personeelslid != null);
        }

        protected override void LoadData()
        {
            // Load only fills the context with the tariff-related sets and the filter lookups;
            // nothing is kept here, the entities are reached through the context.
            DbContext.Prijsperiodes.Load();
            DbContext.Tariefcodes.Load();
            DbContext.PersoneelTariefcodes.Load();
            DbContext.Tariefcodebedragen.Load();
            DbContext.Entiteiten.Load();
            DbContext.Afdelingen.Load();
            DbContext.Functies.Load();
            LoadPersoneel();
            base.LoadData();
        }

        private void LoadPersoneel()
        {
            // Setters call this too, so with no context yet the list is left unchanged.
            if (DbContext == null) return;
            // 0 means no filter for that field.
            int entiteitID = Entiteit != null ? Entiteit.ID : 0;
            int afdelingID = Afdeling != null ? Afdeling.ID : 0;
            int functieID = Functie != null ? Functie.ID : 0;
            var service = new PersoneelService(DbContext);

            // GetPersoneel receives IsActief and the other filters are composed on its result. The
            // first ToList ends that part, so the administrator check, one AuthenticationService
            // call per person, and the sort by full name run in memory. Example: with only
            // Afdeling set to a department with ID 4 and Zoektekst empty, every person from
            // GetPersoneel with AfdelingID 4 who is not an administrator is listed by name.
            Personeel = service.GetPersoneel(IsActief)
                .Where(p => string.IsNullOrEmpty(Zoektekst) || p.VolledigeNaam.Contains(Zoektekst))
                .Where(f => entiteitID == 0 || f.EntiteitID == entiteitID)
                .Where(f => afdelingID == 0 || f.AfdelingID == afdelingID)
                .Where(f => functieID == 0 || f.FunctieID == functieID)
                .ToList()
                .Where(p => AuthenticationService.IsAdministrator(p.ID) == false)
                .OrderBy(p => p.VolledigeNaam)
                .ToList();
        }

        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            // The dialog's CurrentEntiteit goes through the Entiteit setter, which reloads the
            // list; a null value drops the entity filter.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as EntiteitSelectViewModel;
                Entiteit = dialogViewModel.CurrentEntiteit;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void SelectAfdeling()
        {
            var dialogViewModel = new AfdelingSelectViewModel();
            // Works like SelectEntiteit, through the Afdeling setter.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AfdelingSelectViewModel;
                Afdeling = dialogViewModel.CurrentAfdeling;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void SelectFunctie()
        {
            var dialogViewModel = new FunctieSelectViewModel();
            // Works like SelectEntiteit, through the Functie setter.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as FunctieSelectViewModel;
                Functie = dialogViewModel.CurrentFunctie;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            // The dialog gets the selected ID plus the IDs of the filtered list in display order.
            var dialogViewModel = new PersoneelEditViewModel(Personeelslid.ID, Personeel.Select(p => p.ID).ToList());

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The edited person is looked up again by ID; null if Personeel no longer holds
                // them.
                ReloadModel();
                Personeelslid = Personeel.FirstOrDefault(p => p.ID == dialogViewModel.Personeelslid.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        #endregion

        #region Bindable Properties

        public List<Personeelslid> Personeel
        {
            get => personeel;
            set
            {
                personeel = value;
                RaisePropertyChanged(nameof(Personeel));
            }
        }

        public Personeelslid Personeelslid
        {
            get => personeelslid;
            set
            {
                personeelslid = value;
                RaisePropertyChanged(nameof(Personeelslid));
            }
        }

        public string Zoektekst
        {
            get => zoektekst;
            set
            {
                // Unchanged text skips the requery; the Entiteit, Afdeling and Functie setters
                // reload on every set.
                if (value == zoektekst) return;
                zoektekst = value;
                LoadPersoneel();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        public Entiteit Entiteit
        {
            get => entiteit;
            set
            {
                entiteit = value;
                LoadPersoneel();
                RaisePropertyChanged(nameof(Entiteit));
            }
        }

        public Afdeling Afdeling
        {
            get => afdeling;
            set
            {
                afdeling = value;
                LoadPersoneel();
                RaisePropertyChanged(nameof(Afdeling));
            }
        }

        public Functie Functie
        {
            get => functie;
            set
            {
                functie = value;
                LoadPersoneel();
                RaisePropertyChanged(nameof(Functie));
            }
        }

        public bool IsActief
        {
            get => isActief;
            set
            {
                // A plain bool, so there is always a value to pass to GetPersoneel and no "all"
                // choice.
                if (value == isActief) return;
                isActief = value;

                LoadPersoneel();
                RaisePropertyChanged(nameof(IsActief));
            }
        }

        public ICommand SelectEntiteitCommand { get; private set; }

        public ICommand ClearEntiteitCommand { get; private set; }

        public ICommand SelectAfdelingCommand { get; private set; }

        public ICommand ClearAfdelingCommand { get; private set; }

        public ICommand SelectFunctieCommand { get; private set; }

        public ICommand ClearFunctieCommand { get; private set; }

        public ICommand SelectCommand { get; private set; }

        #endregion
    }
}
