/*
 * Finds contact persons whose records lack a chosen piece of data and exposes them for a read-only
 * window. Setting RelatieType reloads all matching contacts from the database into an in-memory
 * list. Choosing an entry of Velden then narrows that list in memory, without a new query, to the
 * contacts missing that field, sorted by person name and then relation name. The full list and the
 * filtered list are separate fields: LoadData replaces the full list, and both LoadData and the
 * CurrentVeld setter rebuild the filtered list from it through ZoekContactpersonen and
 * CreateFilter.
 */
using BusinessLogic;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;

namespace UserInterface.ViewModels
{
    public class PersoonOnvolledigeGegevensViewModel : UserInterface.MVVM.WindowViewModel
    {
        /// <summary>
        /// Each value except AlleVelden names one field that the filter built in CreateFilter can
        /// test for emptiness; AlleVelden switches every test on at once.
        /// </summary>
        public enum VeldID
        {
            Achternaam,
            Voorletters,
            Roepnaam,
            Aanhef,
            Adres,
            BSN,
            TelefoonPrive,
            Geboortedatum,
            Geboorteplaats,
            EmailPrive,
            Persoonsdocument,
            Functie,
            Afdeling,
            Email,
            TelefoonDirect,
            TelefoonAlgemeen,
            Mobiel,
            Fax,
            AlleVelden
        }

        /// <summary>
        /// Pairs a VeldID with the label shown to the user; ToString returns that label, so a
        /// control that displays the object as text shows Naam.
        /// </summary>
        public class VeldInfo
        {
            public VeldID ID { get; set; }
            public string Naam { get; set; }

            public VeldInfo(VeldID id, string naam)
            {
                ID = id;
                Naam = naam;
            }

            public override string ToString()
            {
                return Naam;
            }
        }


        /// <summary>
        /// Only the field choices are filled here; the contact lists stay null until LoadData runs,
        /// so ZoekContactpersonen returns null before then.
        /// </summary>
        public PersoonOnvolledigeGegevensViewModel()
        {
            helpFile = "pm-record/beheer.html";
            WindowTitle = "Contactpersonen";
            WindowSubTitle = "Onvolledige gegevens";
            IsRelatieSpecifiek = false;
            IsReadOnly = true;
            LoadZoekvelden();
        }

        private RelatieType relatieType;
        public RelatieType RelatieType
        {
            get { return relatieType; }
            // Every assignment, even of the same value, runs a fresh database query through
            // LoadData before the change is announced.
            set 
            { 
                relatieType = value; 
                LoadData();
                RaisePropertyChanged("RelatieType");
            }
        }

        /// <summary>
        /// Holds the unfiltered query result; ZoekContactpersonen rebuilds the filtered list from
        /// it, so changing the field choice does not query the database.
        /// </summary>
        private List<RelatieContactpersoon> contactpersonen;
        private List<RelatieContactpersoon> filteredContactpersonen;
        public List<RelatieContactpersoon> FilteredContactpersonen
        {
            get { return filteredContactpersonen; }
            set 
            { 
                filteredContactpersonen = value;
                RaisePropertyChanged("FilteredContactpersonen");
            }
        }

        private RelatieContactpersoon currentContactpersoon;
        public RelatieContactpersoon CurrentContactpersoon
        {
            get { return currentContactpersoon; }
            set 
            { 
                currentContactpersoon = value;
                RaisePropertyChanged("CurrentContactpersoon");
            }
        }

        private ObservableCollection<VeldInfo> velden = new ObservableCollection<VeldInfo>();
        public ObservableCollection<VeldInfo> Velden
        {
            get { return velden; }
            set 
            { 
                velden = value;
                RaisePropertyChanged("Velden");
            }
        }

        private VeldInfo currentVeld;
        public VeldInfo CurrentVeld
        {
            get { return currentVeld; }
            set 
            {
                // The comparison is by reference, so reselecting the same VeldInfo object skips
                // the refilter. The list is rebuilt before CurrentVeld is announced, so listeners
                // of either change see the new list.
                if (currentVeld == value)
                {
                    return;
                }
                currentVeld = value; 
                FilteredContactpersonen = ZoekContactpersonen();
                RaisePropertyChanged("CurrentVeld");
            }
        }

        protected override void LoadData()
        {
            // The selected contact's ID is kept because the reload creates new objects, and the
            // old reference would match none of them; 0 means nothing was selected.
            int currentContactpersoonID = CurrentContactpersoon != null ? CurrentContactpersoon.ID : 0;

            // Gebruik expliciet include paths
            contactpersonen = DbContext.RelatieContactpersonen
                .Where(ContactpersoonService.CreateRelatieTypeFilter(RelatieType, true))
                .Include(rc => rc.Relatie)
                .Include(rc => rc.Persoon.Adres)
                .Include(rc => rc.Persoon.Documenten)
                .AsNoTracking()
                .ToList();

            // Zorg ervoor dat Aanheffen en Landen geladen zijn
            DbContext.Aanheffen.Load();
            DbContext.Landen.Load();

            FilteredContactpersonen = ZoekContactpersonen();

            // If the previously selected contact no longer passes the relation type filter or the
            // field filter, SingleOrDefault yields null and the selection is cleared. It throws if
            // two loaded rows share that ID.
            if (currentContactpersoonID > 0)
            {
                CurrentContactpersoon = FilteredContactpersonen
                    .SingleOrDefault(rc => rc.ID == currentContactpersoonID);
            }

            base.LoadData();
        }


        private List<RelatieContactpersoon> ZoekContactpersonen()
        {
            // Before the first LoadData there is nothing to filter, and null rather than an empty
            // list is returned.
            if (contactpersonen == null)
            {
                return null;
            }
            // Sorting reads Persoon and Relatie, which the includes in LoadData load along with
            // each contact.
            return contactpersonen
                .Where(CreateFilter())
                .OrderBy(rc => rc.Persoon.VolledigeNaam)
                .ThenBy(rc => rc.Relatie.Naam)
                .ToList();
        }

        /// <summary>
        /// The returned delegate reads CurrentVeld each time it runs, not when it is created.
        /// ZoekContactpersonen evaluates it at once through ToList, so the choice at call time is
        /// the one used. With no choice made, every contact passes.
        /// </summary>
        private Func<RelatieContactpersoon, bool> CreateFilter()
        {
            if (CurrentVeld == null)
            {
                return (rc => true);
            }
            else
            {
                // A contact passes when any enabled test finds its field empty. With a specific
                // VeldID only that one test is enabled; with AlleVelden all of them are. So a
                // contact whose only gap is Fax appears under Fax and under Alle velden, but not
                // under Achternaam. EmailPrive checks Persoon.Email, while Email checks the
                // contact's own Email. Adres counts as missing when it is absent or not
                // IsVolledig. Persoonsdocument counts as missing when Documenten is null or empty.
                return (rc =>
                (
                 (CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Achternaam) && string.IsNullOrEmpty(rc.Persoon.Achternaam))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Voorletters) && string.IsNullOrEmpty(rc.Persoon.Voorletters))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Roepnaam) && string.IsNullOrEmpty(rc.Persoon.Roepnaam))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Aanhef) && rc.Persoon.Aanhef == null)

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Adres) && (rc.Persoon.Adres == null || !rc.Persoon.Adres.IsVolledig))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.BSN) && string.IsNullOrEmpty(rc.Persoon.BSN))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.TelefoonPrive) && string.IsNullOrEmpty(rc.Persoon.TelefoonPrive))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Geboortedatum) && rc.Persoon.Geboortedatum.HasValue == false)

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Geboorteplaats) && rc.Persoon.Geboorteplaats == null)

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.EmailPrive) && string.IsNullOrEmpty(rc.Persoon.Email))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Persoonsdocument) && (rc.Persoon.Documenten == null || (rc.Persoon.Documenten.Count == 0)))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Functie) && string.IsNullOrEmpty(rc.Functie))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Afdeling) && string.IsNullOrEmpty(rc.Afdeling))

                 ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Email) && string.IsNullOrEmpty(rc.Email))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.TelefoonDirect) && string.IsNullOrEmpty(rc.TelefoonDirect))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.TelefoonAlgemeen) && string.IsNullOrEmpty(rc.TelefoonAlgemeen))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Mobiel) && string.IsNullOrEmpty(rc.Mobiel))

                  ||

                ((CurrentVeld.ID == VeldID.AlleVelden || CurrentVeld.ID == VeldID.Fax) && string.IsNullOrEmpty(rc.Fax))

                );
            }
        }

        /// <summary>
        /// The order of these Add calls is the order in which the choices appear in Velden, with
        /// AlleVelden last. Every VeldID value is added exactly once, so each filter case is
        /// reachable from the list.
        /// </summary>
        private void LoadZoekvelden()
        {
            Velden.Add(new VeldInfo(VeldID.Achternaam, "Achternaam"));
            Velden.Add(new VeldInfo(VeldID.Voorletters, "Voorletters"));
            Velden.Add(new VeldInfo(VeldID.Roepnaam, "Roepnaam"));
            Velden.Add(new VeldInfo(VeldID.Aanhef, "Aanhef"));
            Velden.Add(new VeldInfo(VeldID.Adres, "Adres"));
            Velden.Add(new VeldInfo(VeldID.BSN, "BSN"));
            Velden.Add(new VeldInfo(VeldID.TelefoonPrive, "Telefoon privé"));
            Velden.Add(new VeldInfo(VeldID.Geboortedatum, "Geboortedatum"));
            Velden.Add(new VeldInfo(VeldID.Geboorteplaats, "Geboorteplaats"));
            Velden.Add(new VeldInfo(VeldID.EmailPrive, "E-mailadres privé"));
            Velden.Add(new VeldInfo(VeldID.Persoonsdocument, "Document(en)"));
            Velden.Add(new VeldInfo(VeldID.Functie, "Functie"));
            Velden.Add(new VeldInfo(VeldID.Afdeling, "Afdeling"));
            Velden.Add(new VeldInfo(VeldID.Email, "E-mailadres"));
            Velden.Add(new VeldInfo(VeldID.TelefoonDirect, "TelefoonDirect"));
            Velden.Add(new VeldInfo(VeldID.TelefoonAlgemeen, "TelefoonAlgemeen"));
            Velden.Add(new VeldInfo(VeldID.Mobiel, "Mobiel"));
            Velden.Add(new VeldInfo(VeldID.Fax, "Fax"));
            Velden.Add(new VeldInfo(VeldID.AlleVelden, "Alle velden"));
        }
    }
}
