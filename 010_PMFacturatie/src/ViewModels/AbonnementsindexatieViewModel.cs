/*
 * Lists subscription agreements for indexation, filtered on status, search text, name, date,
 * relation, entity and indexation label, and indexes the selected ones with the chosen label.
 * Every filter setter calls LoadAbonnementen, which asks AbonnementService for a fresh list and
 * assigns it to Abonnementen. That setter carries the checked items over by ID and moves the
 * IsSelected listeners from the old items to the new ones. IsAllesSelected is derived from the
 * items and is re-raised whenever the list or one item's selection changes. Indexing reloads the
 * list only when the processing service reports success.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementsindexatieViewModel : WindowViewModel
    {
        //******************** Fields ********************//
        private List<Factuurafspraak> abonnementen;
        private string zoektekst = "";
        private DateTime? datum = DateTime.Today;
        private string naam;
        private Indexatielabel indexatielabel;
        private Relatie relatie;
        private Entiteit entiteit;
        private bool? isOpen = true;
        private List<Indexatielabel> indexatielabels;
        /// <summary>
        /// Options for the status filter; the value of the chosen pair is what IsOpen holds, so
        /// "Alles" sets IsOpen to null.
        /// </summary>
        private TextValuePair[] statussen = new TextValuePair[]
                                            {
                                                new TextValuePair("Open", true),
                                                new TextValuePair("Afgesloten", false),
                                                new TextValuePair("Alles", null)
                                            };

        //******************** Properties ********************//
        public List<Factuurafspraak> Abonnementen
        {
            get { return abonnementen; }
            set
            {
                // Selection is kept by ID across reloads: with IDs 3 and 7 checked and a new list
                // holding 3 and 5, item 3 stays checked and item 5 starts unchecked.
                List<int> selectedAbonnementIDs = null;
                if (abonnementen != null)
                {
                    selectedAbonnementIDs = abonnementen == null ? null : abonnementen.Where(a => a.IsSelected).Select(a => a.ID).ToList();
                    // Old items are unhooked first so that they no longer raise IsAllesSelected on
                    // this view model once they are dropped.
                    abonnementen.ForEach(a => a.PropertyChanged -= OnAbonnementPropertyChanged);
                }
                abonnementen = value;
                if (abonnementen != null)
                {
                    if (selectedAbonnementIDs != null)
                    {
                        abonnementen.ForEach(a => a.IsSelected = selectedAbonnementIDs.Contains(a.ID));
                    }
                    abonnementen.ForEach(a => a.PropertyChanged += OnAbonnementPropertyChanged);
                }
                // The new list may have a different selection state, so the derived "select all"
                // value is raised along with the list.
                RaisePropertyChanged(nameof(IsAllesSelected));
                RaisePropertyChanged(nameof(Abonnementen));
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Only a changed text triggers a new query; setting the same text again does
                // nothing.
                if (value == zoektekst)
                {
                    return;
                }
                zoektekst = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        public string Naam
        {
            get { return naam; }
            set
            {
                // Unlike Zoektekst and Datum, this and the other filter setters reload even when
                // the value is unchanged.
                naam = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Naam));
            }
        }

        public DateTime? Datum
        {
            get { return datum; }
            set
            {
                if (datum == value)
                {
                    return;
                }
                datum = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Datum));
            }
        }

        public Indexatielabel Indexatielabel
        {
            get { return indexatielabel; }
            set
            {
                indexatielabel = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Indexatielabel));
            }
        }

        public Relatie Relatie
        {
            get { return relatie; }
            set
            {
                relatie = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Relatie));
            }
        }

        public Entiteit Entiteit
        {
            get { return entiteit; }
            set
            {
                entiteit = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(Entiteit));
            }
        }

        public bool? IsOpen
        {
            get { return isOpen; }
            set
            {
                isOpen = value;
                LoadAbonnementen();
                RaisePropertyChanged(nameof(IsOpen));
            }
        }

        public bool IsAllesSelected
        {
            get
            {
                // An empty or missing list counts as not all selected, so the "select all" box is
                // unchecked rather than vacuously true.
                if (Abonnementen == null || Abonnementen.Count == 0)
                {
                    return false;
                }
                return Abonnementen.All(a => a.IsSelected);
            }
            set
            {
                if (Abonnementen == null)
                {
                    return;
                }
                // Each item change also raises IsAllesSelected through
                // OnAbonnementPropertyChanged; the raise after the loop is one more on top of
                // those.
                Abonnementen.ForEach(a => a.IsSelected = value);
                RaisePropertyChanged(nameof(IsAllesSelected));
            }
        }

        public List<Indexatielabel> Indexatielabels
        {
            get { return indexatielabels; }
            set
            {
                indexatielabels = value;
                RaisePropertyChanged(nameof(Indexatielabels));
            }
        }

        public TextValuePair[] Statussen
        {
            get { return statussen; }
        }

        //******************** Commands ********************//
        public ICommand IndexerenCommand { get; private set; }

        public ICommand SelectRelatieCommand { get; private set; }

        public ICommand ClearRelatieCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }

        public ICommand ClearEntiteitCommand { get; private set; }
        public ICommand SelectNaamCommand { get; private set; }

        public ICommand ClearNaamCommand { get; private set; }

        //******************** Constructors ********************//
        public AbonnementsindexatieViewModel()
        {
            WindowTitle = "Abonnementsindexatie";
            IsReadOnly = true;
        }

        //******************** Methods ********************//
        protected override void CreateCommands()
        {
            // Indexing is only possible with at least one checked agreement and a label chosen.
            IndexerenCommand = new RelayCommand(param => Indexeren(),
                                                    param => Abonnementen != null && Abonnementen.Any(a => a.IsSelected) && Indexatielabel != null);
            SelectRelatieCommand = new RelayCommand(param => SelectRelatie());
            ClearRelatieCommand = new RelayCommand(param => Relatie = null,
                                                  param => Relatie != null);
            SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());
            ClearEntiteitCommand = new RelayCommand(param => Entiteit = null,
                                                   param => Entiteit != null);
            SelectNaamCommand = new RelayCommand(param => SelectNaam());
            ClearNaamCommand = new RelayCommand(param => Naam = null,
                                                  param => !String.IsNullOrEmpty(Naam));
        }

        protected override void LoadData()
        {
            // Entities are loaded into the context before the agreements are queried.
            DbContext.Entiteiten.Load();
            LoadAbonnementen();
            base.LoadData();
        }

        protected override void LoadReadOnlyData()
        {
            Indexatielabels = DbContext.Indexatielabels.OrderByDescending(l => l.Datum).ToList();
        }

        private void LoadAbonnementen()
        {
            // Without a context the filter value is only stored; no query runs, so setters can be
            // called before the data is loaded.
            if (DbContext == null)
            {
                return;
            }

            AbonnementService service = new AbonnementService(DbContext);

            Abonnementen = service.GetAbonnementenForIndexatie(IsOpen, Zoektekst, Naam, Datum, Relatie, Entiteit, Indexatielabel);
        }

        private void Indexeren()
        {
           var service = new AbonnementverwerkingService(DbContext);
           // Only the checked agreements are passed. On success the list is reloaded and the
           // setter keeps the same IDs checked.
           if (service.Indexeren(Abonnementen.Where(a => a.IsSelected).ToList(), Indexatielabel))
           {
               LoadAbonnementen();
           }
        }

        private void SelectRelatie()
        {
            var filter = new ZoekRelatieFilter
            {
                IsOrganisatieKlantOn = true,
                IsParticuliereKlantOn = true
            };

            var dialog = new ZoekRelatie(filter);
            if (dialog.ShowDialog() != true)
            {
                return;
            }

            // The chosen relation is fetched again through this window's context, with its Klant
            // included; if no match is found the filter becomes null.
            Relatie = DbContext.Relaties.Include(r => r.Klant).SingleOrDefault(r => r.ID == dialog.CurrentRelatie.ID);
        }

        private void SelectEntiteit()
        {
            EntiteitSelectViewModel dialogViewModel = new EntiteitSelectViewModel();

            // The filter is set only when the dialog is confirmed; closing it otherwise leaves
            // Entiteit unchanged.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as EntiteitSelectViewModel;
                Entiteit = dialogViewModel.CurrentEntiteit;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void SelectNaam()
        {
            AbonnementsnaamSelectViewModel dialogViewModel = new AbonnementsnaamSelectViewModel();

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as AbonnementsnaamSelectViewModel;
                // Only the name text is kept as the filter, which reloads the list through the
                // Naam setter.
                Naam = dialogViewModel.CurrentNaam.Naam;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void OnAbonnementPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (!(sender is Factuurafspraak))
            {
                return;
            }
            // Only changes to IsSelected affect the derived "select all" value; other item changes
            // are ignored.
            if (e.PropertyName == nameof(Factuurafspraak.IsSelected))
            {
                RaisePropertyChanged(nameof(IsAllesSelected));
            }
        }

        public override void Cleanup()
        {
            // Setting the list to null goes through the setter, which unhooks the handler from
            // every current item.
            Abonnementen = null;
            base.Cleanup();
        }
    }

}
