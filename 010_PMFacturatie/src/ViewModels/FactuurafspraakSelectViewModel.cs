/*
 * Shows a read-only list of invoice agreements that the user filters by status, search text, date,
 * relatie and entiteit. Every filter property setter calls LoadAfspraken, which queries
 * FactuurafspraakService again and replaces the whole Afspraken list. Initially only open
 * agreements valid on today's date are shown. Relatie and entiteit filters are picked through
 * separate search dialogs or cleared with commands. Confirm is enabled once a row is selected as
 * CurrentAfspraak.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurafspraakSelectViewModel : DialogViewModel
    {
        private List<Factuurafspraak> afspraken;
        private Factuurafspraak currentAfspraak;
        private string zoektekst = "";
        /// <summary>
        /// Defaults to today, so the first load is already filtered on this date.
        /// </summary>
        private DateTime? datum = DateTime.Today;
        private Relatie relatie;
        private Entiteit entiteit;
        /// <summary>
        /// Matches the values in statussen: true shows open agreements, false closed ones, and null
        /// all agreements.
        /// </summary>
        private bool? isOpen = true;

        private TextValuePair[] statussen = new TextValuePair[3]
        {
            new TextValuePair("Open", true),
            new TextValuePair("Afgesloten", false),
            new TextValuePair("Alles", null)
        };

        public List<Factuurafspraak> Afspraken
        {
            get => afspraken;
            set
            {
                afspraken = value;
                RaisePropertyChanged("Afspraken");
            }
        }

        public Factuurafspraak CurrentAfspraak
        {
            get => currentAfspraak;
            set
            {
                currentAfspraak = value;
                RaisePropertyChanged("CurrentAfspraak");
            }
        }

        public string Zoektekst
        {
            get => zoektekst;
            set
            {
                // Skips the reload when the text did not change; the Relatie, Entiteit and IsOpen
                // setters have no such check and reload on every assignment.
                if (value == zoektekst)
                    return;

                zoektekst = value;
                LoadAfspraken();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public DateTime? Datum
        {
            get => datum;
            set
            {
                if (value == datum)
                    return;

                datum = value;
                LoadAfspraken();
                RaisePropertyChanged("Datum");
            }
        }

        public Relatie Relatie
        {
            get => relatie;
            set
            {
                relatie = value;
                LoadAfspraken();
                RaisePropertyChanged("Relatie");
            }
        }

        public Entiteit Entiteit
        {
            get => entiteit;
            set
            {
                entiteit = value;
                LoadAfspraken();
                RaisePropertyChanged("Entiteit");
            }
        }

        public bool? IsOpen
        {
            get => isOpen;
            set
            {
                isOpen = value;
                LoadAfspraken();
                RaisePropertyChanged("IsOpen");
            }
        }

        public TextValuePair[] Statussen => statussen;
        
        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }
        public ICommand ClearEntiteitCommand { get; private set; }

        public FactuurafspraakSelectViewModel()
        {
            WindowTitle = "Selecteer een afspraak";
            IsReadOnly = true;
            InitialWidth = 960;
            InitialHeight = 600;

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }
        
        protected override void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand((param) => SelectRelatie());
            // The clear commands are enabled only while a filter value is set; clearing goes
            // through the setter and so reloads the list.
            ClearRelatieCommand = new RelayCommand((param) => Relatie = null, (param) => Relatie != null);
            SelectEntiteitCommand = new RelayCommand((param) => SelectEntiteit());
            ClearEntiteitCommand = new RelayCommand((param) => Entiteit = null, (param) => Entiteit != null);
        }

        protected override void LoadData()
        {
            // Entities are loaded into the context before the first agreement query runs.
            DbContext.Entiteiten.Load();
            LoadAfspraken();
            base.LoadData();
        }

        private void LoadAfspraken()
        {
            // Setters can run before the dialog has its DbContext, and then there is nothing to
            // query yet.
            if (DbContext == null)
                return;

            var factuurafspraakService = new FactuurafspraakService(DbContext);
            // The third filter argument is always passed as null from this dialog.
            Afspraken = factuurafspraakService.GetAfspraken(IsOpen, Zoektekst, null, Datum, Relatie, Entiteit);
        }

        private void SelectRelatie()
        {
            var relatieFilter = new ZoekRelatieFilter { IsOrganisatieKlantOn = true, IsParticuliereKlantOn = true };
            var dialog = new ZoekRelatie(relatieFilter);
            if (dialog.ShowDialog() != true)
                return;

            // The picked relatie is queried again from this dialog's context, with its Klant, so
            // the filter uses an entity of the same context; a cancelled search leaves the filter
            // unchanged.
            Relatie = DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
        }

        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                var relatieSelectViewModel = sender as EntiteitSelectViewModel;
                // Assigning Entiteit runs its setter, which reloads the list with the new entiteit
                // filter.
                Entiteit = relatieSelectViewModel.CurrentEntiteit;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }
        
        protected override bool CanConfirm()
        {
            return CurrentAfspraak != null;
        }
    }
}
