/*
 * Base for the read-only relation overview screens. A subclass supplies GetRelaties, and the
 * setters for RelatieType, IsActief and Zoektekst each re-run it to replace Relaties.
 * CreateCommands builds the navigation commands between the overview screens, along with commands
 * for creating a relation, batch entry and incomplete data. Opening a relation passes its ID, type
 * and active flag to RelatieBeheerViewModel.
 */
namespace UserInterface.ViewModels
{
    using System.Collections.Generic;
    using System.Windows.Input;
    using BRANODEX;
    using BRANODEX.Domain;
    using BRANODEX.Services;
    using UserInterface.MVVM;

    public abstract class RelatiesBeheerViewModelBase : WindowViewModel
    {
        private string zoektekst = "";
        private RelatieType relatieType;
        private List<Relatie> relaties;
        private bool isActief;

        public RelatiesBeheerViewModelBase(RelatieType relatieType)
        {
            // The help page path is relative.
            this.helpFile = "pm-record/beheer.html";
            this.WindowSubTitle = "Overzicht";
            this.IsRelatieSpecifiek = false;
            // The overview list itself cannot be edited; new and existing relations open in
            // RelatieBeheerViewModel.
            this.IsReadOnly = true;
            // RelatieType is set before IsActief, so if a DbContext already exists here,
            // GetRelaties runs once with isActief still false and again when IsActief becomes
            // true.
            this.RelatieType = relatieType;
            this.IsActief = true;
        }

        public RelatieType RelatieType
        {
            get => relatieType;

            set
            {
                // There is no equality check, so even assigning the same type reloads the list.
                relatieType = value;
                this.LoadReadOnlyData();
                this.RaisePropertyChanged("RelatieType");
            }
        }

        public List<Relatie> Relaties
        {
            get => relaties;

            set
            {
                relaties = value;
                this.RaisePropertyChanged("Relaties");
            }
        }

        public string Zoektekst
        {
            get => zoektekst;

            set
            {
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;

                // Each change runs a new database query through the subclass, rather than
                // filtering rows already loaded.
                this.Relaties = this.GetRelaties();
                this.RaisePropertyChanged("Zoektekst");
            }
        }

        public bool IsActief
        {
            get => isActief;

            set
            {
                // The constructor's change from false to true passes this check, so it still
                // triggers a load.
                if (value == isActief)
                {
                    return;
                }

                isActief = value;

                this.LoadReadOnlyData();
                this.RaisePropertyChanged("IsActief");
            }
        }

        public ICommand NavigateProspectsBeheerCommand { get; private set; }

        public ICommand NavigateLeveranciersBeheerCommand { get; private set; }

        public ICommand NavigateAdviseursBeheerCommand { get; private set; }

        public ICommand NavigateOverigeRelatiesBeheerCommand { get; private set; }

        public ICommand NavigateKvksCommand { get; private set; }

        public ICommand NavigateBelastingdienstenCommand { get; private set; }

        public ICommand NavigateUwvsCommand { get; private set; }

        public ICommand CreateCommand { get; private set; }

        public ICommand BatchInvoerCommand { get; private set; }

        public ICommand OnvolledigeGegevensCommand { get; private set; }

        public ICommand StartPmCrmAccountCommand { get; private set; }

        protected abstract List<Relatie> GetRelaties();

        protected override void CreateCommands()
        {
            // Every navigation command below uses the same can-execute check: access to
            // KlantenBeheer. The target screens differ only in the view-model type passed to
            // Navigate.
            this.NavigateKlantenBeheerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(KlantenBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateProspectsBeheerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(ProspectsBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateLeveranciersBeheerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(LeveranciersBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateAdviseursBeheerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(AdviseursBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateOverigeRelatiesBeheerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(OverigeRelatiesBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateKvksCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(KvksBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateBelastingdienstenCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(BelastingdienstenBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.NavigateUwvsCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(typeof(UwvsBeheerViewModel), false);
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.CreateCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Create();
            });

            // Batch entry needs mutation rights rather than plain access, and receives the current
            // RelatieType.
            this.BatchInvoerCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(new KlantBatchInvoerViewModel(this.RelatieType));
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.KlantenBeheer);
            });

            this.OnvolledigeGegevensCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Navigate(new RelatieOnvolledigeGegevensViewModel(this.RelatieType));
            }, delegate (object param)
            {
                return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.KlantenBeheer);
            });

            this.StartPmCrmAccountCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                // Any parameter that is not a Relatie is passed on as null.
                this.DisplayAccount(param as Relatie);
            });
        }

        protected override void LoadReadOnlyData()
        {
            // Setters call this method, including from the constructor, so without a DbContext it
            // leaves Relaties unchanged.
            if (this.DbContext == null)
            {
                return;
            }

            this.Relaties = this.GetRelaties();
        }

        private void Create()
        {
            // Passing only the type, with no ID, opens RelatieBeheerViewModel for a new relation;
            // it is shown through WindowService.GoTo rather than Navigate.
            var windowViewModel = new RelatieBeheerViewModel(this.relatieType);

            MVVM.WindowService.Current.GoTo(windowViewModel);
        }

        protected override void NavigateRelatie(Relatie relatie)
        {
            if (relatie == null)
            {
                return;
            }

            // The active flag goes along so the detail screen knows which list the relation came
            // from.
            var windowViewModel = new RelatieBeheerViewModel(relatie.ID, this.RelatieType, this.IsActief);

            this.Navigate(windowViewModel);
        }
    }
}
