/*
 * Dialog that creates or edits one ContactpersoonFunctie of the current relatie. The int
 * constructor picks the mode: an ID above zero edits the existing record found in the local cache,
 * and zero or less adds a new record to the context. LoadData loads every function assignment of
 * the relatie into DbContext.Local, and Volgnummers and OnSaving query that cache in memory.
 * LoadReadOnlyData supplies the contacts and the full function list that ZoekFuncties filters.
 * OnLoaded fills the filtered list and subscribes to the record's PropertyChanged, which keeps the
 * volgnummer, the vertegenwoordigde and the title in step.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class SbrFunctieSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// The Zoektekst setter compares against this value; an empty string means ZoekFuncties
        /// applies no filter.
        /// </summary>
        private string zoektekst = "";
        /// <summary>
        /// Zero or less means a new record, and a value above zero is the ID of the record to edit.
        /// Only the int constructor sets it.
        /// </summary>
        private int contactpersoonFunctieID;
        private ContactpersoonFunctie contactpersoonFunctie;
        public ContactpersoonFunctie ContactpersoonFunctie
        {
            get
            {
                return contactpersoonFunctie;
            }
            set
            {
                contactpersoonFunctie = value;
                RaisePropertyChanged("ContactpersoonFunctie");
            }
        }
        public string Zoektekst
        {
            get
            {
                return zoektekst;
            }
            set
            {
                // Returns early on an identical value, so setting the same text again neither
                // refilters nor raises a change.
                if (value == zoektekst) return;

                zoektekst = value;

                // Refilters from the full functies list on every change, so functies must already
                // be loaded by LoadReadOnlyData.
                FilteredFuncties = ZoekFuncties();

                RaisePropertyChanged("Zoektekst");
            }
        }

        private SbrSpecificatiesViewModel sbrSpecificatiesViewModel;

        public SbrSpecificatiesViewModel SbrSpecificatiesViewModel
        {
            get
            {
                return sbrSpecificatiesViewModel;
            }
            set
            {
                sbrSpecificatiesViewModel = value;
                RaisePropertyChanged("SbrSpecificatiesViewModel");
            }
        }

        private List<RelatieContactpersoon> relatieContactpersonen;
        public List<RelatieContactpersoon> RelatieContactpersonen
        {
            get
            {
                return relatieContactpersonen;
            }
            set
            {
                relatieContactpersonen = value;
                RaisePropertyChanged("RelatieContactpersonen");
            }
        }

        private List<SbrFunctie> functies;
        private List<SbrFunctie> filteredFuncties;
        public List<SbrFunctie> FilteredFuncties
        {
            get
            {
                return filteredFuncties;
            }
            set
            {
                filteredFuncties = value;
                RaisePropertyChanged("FilteredFuncties");
            }
        }

        /// <summary>
        /// Computed on every read with no backing field; the event handler raises a change for
        /// "Volgnummers" so that bindings read it again.
        /// </summary>
        public List<Tuple<string, int>> Volgnummers
        {
            get
            {
                if (ContactpersoonFunctie == null || ContactpersoonFunctie.Functie == null || !ContactpersoonFunctie.IsActueel || !ContactpersoonFunctie.Functie.HasVolgnummer)
                {
                    return null;
                }

                // Only entries already in the Local cache count. The record itself is excluded so
                // that its own current number stays selectable, and 0 means no number, so it is
                // ignored.
                IEnumerable<int> existingVolgnummers = DbContext.ContactpersoonFuncties.Local.Where(cf => cf != ContactpersoonFunctie && cf.FunctieID == ContactpersoonFunctie.FunctieID && cf.Volgnummer > 0).Select(cf => cf.Volgnummer);
                // Example: if Functie.Volgnummers is 1, 2, 3 and another record with the same
                // FunctieID holds 2, the result is Geen/0, 1, 3, because Except keeps the order of
                // the source.
                List<Tuple<string, int>> volgnummers = ContactpersoonFunctie.Functie.Volgnummers.Except(existingVolgnummers).Select(v=>new Tuple<string, int>(v.ToString(), v)).ToList();
                volgnummers.Insert(0, new Tuple<string, int>("Geen", 0));
                return volgnummers;
            }
        }

        /// <summary>
        /// Filled only for the functie with ID 5 once a contact is chosen. It lists the other
        /// relatie links of the same persoon, excluding the current relatie, with Relatie and Klant
        /// loaded and sorted by relatie name. It queries the database on every read.
        /// </summary>
        public List<RelatieContactpersoon> PersoonRelatieContactpersonen
        {
            get
            {
                if (ContactpersoonFunctie == null || ContactpersoonFunctie.Functie == null || ContactpersoonFunctie.Functie.ID != 5 || ContactpersoonFunctie.Contactpersoon == null)
                {
                    return null;
                }
                
                return DbContext.RelatieContactpersonen
                    .Where(r => r.RelatieID != ApplicationState.Current.Relatie.ID && r.PersoonID == ContactpersoonFunctie.Contactpersoon.Persoon.ID)
                    .Include(r => r.Relatie)
                    .Include(r => r.Relatie.Klant)
                    .OrderBy(r => r.Relatie.Naam)
                    .ToList();

            }
        }

        public bool IsVertegenwoordigdeVisible
        {
            get
            {
                if (ContactpersoonFunctie != null && ContactpersoonFunctie.Functie != null && ContactpersoonFunctie.Functie.ID == 5)
                {
                    return true;
                }

                return false;
            }
        }
        
        /// <summary>
        /// The function picker is shown only for new records.
        /// </summary>
        public bool IsFunctieSelectVisible
        {
            get
            {
                return contactpersoonFunctieID <= 0;
            }
        }

        /// <summary>
        /// Needs an existing record whose FunctieID is in
        /// SbrSpecificatie.FunctieIdsMetSbrSpecificaties, the same test LoadData uses before
        /// creating the SbrSpecificatiesViewModel.
        /// </summary>
        public bool IsSbrSpecificatiesVisible
        {
            get
            {
                if (contactpersoonFunctieID <= 0)
                {
                    return false;
                }

                if (ContactpersoonFunctie == null)
                {
                    return false;
                }

                int functieID = ContactpersoonFunctie == null ? 0 : ContactpersoonFunctie.FunctieID;
                return SbrSpecificatie.FunctieIdsMetSbrSpecificaties.Contains(functieID);
            }
        }

        /// <summary>
        /// At this point contactpersoonFunctieID still has its default of 0, so this picks
        /// Search48.png; the int constructor replaces the image for edits.
        /// </summary>
        public SbrFunctieSelectViewModel()
        {
            string icon = contactpersoonFunctieID > 0 ? "Edit48.png" : "Search48.png";
            Image = $"pack://application:,,,/BRANODEX.Images;component/Dark/{icon}";
            InitialWidth = 700;
            InitialHeight = 700;
        }

        public SbrFunctieSelectViewModel(int contactpersoonFunctieID) : this()
        {
            this.contactpersoonFunctieID = contactpersoonFunctieID;

            if (contactpersoonFunctieID > 0)
            {
                Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Edit48.png";
            }
        }

        protected override void LoadReadOnlyData()
        {
            // Contacts of the current relatie, with Relatie and Persoon eager-loaded and sorted by
            // full name.
            RelatieContactpersonen = DbContext.RelatieContactpersonen
                .Where(r => r.RelatieID == ApplicationState.Current.Relatie.ID)
                .Include(r => r.Relatie)
                .Include(r => r.Persoon)
                .OrderBy(r => r.Persoon.VolledigeNaam)
                .ToList();

            // The full list is kept privately so that ZoekFuncties can filter it on each keystroke
            // without querying again.
            functies = DbContext.SbrFuncties
                .OrderBy(f => f.Omschrijving)
                .ThenBy(f => f.Naam)
                .ToList();
        }

        protected override void LoadData()
        {
            // Load() puts every assignment of the current relatie, with Functie and
            // Vertegenwoordigde.Relatie, into ContactpersoonFuncties.Local; the lookups below and
            // the checks in Volgnummers and OnSaving read that cache.
            DbContext.ContactpersoonFuncties
                .Include(cf => cf.Vertegenwoordigde.Relatie)
                .Include(cf => cf.Functie)
                .Where(cf => cf.Contactpersoon.RelatieID == ApplicationState.Current.Relatie.ID)
                .Load();
            
            if (contactpersoonFunctieID > 0)
            {
                // Looked up only in the Local cache, so the record must belong to the current
                // relatie to be found.
                ContactpersoonFunctie = DbContext.ContactpersoonFuncties.Local.SingleOrDefault(o => o.ID == contactpersoonFunctieID);

                if (SbrSpecificatie.FunctieIdsMetSbrSpecificaties.Contains(ContactpersoonFunctie.FunctieID))
                {
                    SbrSpecificatiesViewModel = new SbrSpecificatiesViewModel(this, DbContext, null, ContactpersoonFunctie, false, true){IsActive = true};
                }
                
                SetWindowsTitle();
            }
            else
            {
                ContactpersoonFunctie = new ContactpersoonFunctie();
                // Adding the record puts it in Local, where Volgnummers and OnSaving skip it by
                // reference comparison; a save inserts it.
                DbContext.ContactpersoonFuncties.Add(ContactpersoonFunctie);
                WindowTitle = "Selecteer een functie en de bijbehorende contactpersoon";
            }


            base.LoadData();
        }

        protected override void OnLoaded()
        {
            FilteredFuncties = ZoekFuncties();
            ListenForEvents();
        }

        /// <summary>
        /// Keeps a functie when the search text is empty, or when Naam or Omschrijving contains it
        /// ignoring case; for example, "dir" matches a Naam of "Directeur".
        /// </summary>
        private List<SbrFunctie> ZoekFuncties()
        {
            return functies.Where(f =>
            {
                if (!string.IsNullOrEmpty(Zoektekst))
                {
                    if (string.IsNullOrEmpty(f.Naam) || !f.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                    {
                        if (string.IsNullOrEmpty(f.Omschrijving) || !f.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                        {
                            return false;
                        }
                    }
                }

                return true;
            }).ToList();
        }

        /// <summary>
        /// Subscribes to the record set by LoadData, so this must run after LoadData; a record
        /// assigned to ContactpersoonFunctie later is not observed.
        /// </summary>
        private  void ListenForEvents()
        {
            ContactpersoonFunctie.PropertyChanged+= delegate(object sender, PropertyChangedEventArgs args)
            {
                if (args.PropertyName == "Contactpersoon" || args.PropertyName == "Functie" || args.PropertyName == "IsActueel")
                {
                    // The change is raised before AssignVolgnummer, which reads Volgnummers again
                    // to pick a free number for the new person, function or active state.
                    RaisePropertyChanged("Volgnummers");
                    AssignVolgnummer();
                }
                
                if (args.PropertyName == "Contactpersoon" || args.PropertyName == "Functie")
                {
                    if (ContactpersoonFunctie != null)
                    {
                        // A change of person or functie clears the vertegenwoordigde, because
                        // PersoonRelatieContactpersonen is rebuilt from the new person.
                        ContactpersoonFunctie.Vertegenwoordigde = null;
                    }
                    
                    RaisePropertyChanged("PersoonRelatieContactpersonen");
                    RaisePropertyChanged("IsVertegenwoordigdeVisible");
                }
                
                if (args.PropertyName == "Contactpersoon" || args.PropertyName == "Vertegenwoordigde")
                {
                    SetWindowsTitle();
                }
            };
        }

        /// <summary>
        /// Updates the title only in edit mode; new records keep the fixed instruction title set in
        /// LoadData.
        /// </summary>
        private void SetWindowsTitle()
        {
            if (contactpersoonFunctieID > 0)
            {
                WindowTitle = $"{ContactpersoonFunctie.Functie} - {ContactpersoonFunctie.DisplayTextPersoonOfVertegenwoordigde}";
            }
        }

        /// <summary>
        /// An inactive record, or a function without numbering, gets 0. Otherwise the first
        /// positive entry in list order is taken, for example 1 from Geen, 1, 3, and FirstOrDefault
        /// yields 0 when no number is free.
        /// </summary>
        private void AssignVolgnummer()
        {
            if (ContactpersoonFunctie == null) return;
            
            if (!ContactpersoonFunctie.IsActueel || Volgnummers == null)
            {
                ContactpersoonFunctie.Volgnummer = 0;
                return;
            }

            ContactpersoonFunctie.Volgnummer = Volgnummers.Select(v => v.Item2).FirstOrDefault(v => v > 0);
        }

        /// <summary>
        /// Requires validation to pass, a record to be present and HasChanges to report unsaved
        /// edits.
        /// </summary>
        protected override bool CanConfirm()
        {
            if (!IsValid) return false;
            if (ContactpersoonFunctie == null) return false;

            return HasChanges();
        }

        protected override void Confirm()
        {
            // If SaveModel returns false, the dialog stays open.
            if (!SaveModel()) return;
            
            base.Confirm();
        }

        /// <summary>
        /// Checks the Local cache for another active assignment with the same ContactpersoonID and
        /// FunctieID and throws a ServiceException with a user message when one exists. Inactive
        /// records are never checked, so any number of them may exist.
        /// </summary>
        protected override bool OnSaving()
        {
            if (ContactpersoonFunctie.IsActueel)
            {
                if (DbContext.ContactpersoonFuncties.Local.Any(cf => cf != ContactpersoonFunctie && cf.ContactpersoonID == ContactpersoonFunctie.ContactpersoonID && cf.FunctieID == ContactpersoonFunctie.FunctieID && cf.IsActueel))
                {
                    throw new ServiceException($@"
De gegevens kunnen niet opgeslagen worden.

De functie '{ContactpersoonFunctie.Functie.Naam}' is al toegekend aan '{ContactpersoonFunctie.Contactpersoon.Persoon.VolledigeNaam}'. 

Functies kunnen meerdere malen toegekend worden aan dezelfde persoon, maar er kan er maar één actueel zijn.");
                }
            }
            return true;
        }
    }
}
