/*
 * Lets the user pick an address belonging to someone linked to a Persoon: a partner, a parent, or
 * a relatie the person is a contact for. Unless the person is still being added, the constructor
 * loads these links through the parent view model's DbContext. It then copies them into three
 * lists for the view. At most one of the three current selections is non-null at a time.
 * CurrentAdres turns whichever one is set into an Adres, and CanConfirm requires that Adres.
 */
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class PersoonAdresSelectViewModel : DialogViewModel
    {
        private Persoon persoon;

        public Persoon Persoon
        {
            get { return persoon; }
            set
            {
                persoon = value;
                RaisePropertyChanged("Persoon");
            }
        }

        private List<Partnerrelatie> partnerrelaties;

        public List<Partnerrelatie> Partnerrelaties
        {
            get { return partnerrelaties; }
            set
            {
                partnerrelaties = value;
                RaisePropertyChanged("Partnerrelaties");
            }
        }
        
        private List<Kindrelatie> ouderrelaties;

        public List<Kindrelatie> Ouderrelaties
        {
            get { return ouderrelaties; }
            set
            {
                ouderrelaties = value;
                RaisePropertyChanged("Ouderrelaties");
            }
        }
        
        private List<RelatieAdres> relatieAdressen;

        public List<RelatieAdres> RelatieAdressen
        {
            get { return relatieAdressen; }
            set
            {
                relatieAdressen = value;
                RaisePropertyChanged("RelatieAdressen");
            }
        }

        private Partnerrelatie currentPartnerrelatie;

        public Partnerrelatie CurrentPartnerrelatie
        {
            get { return currentPartnerrelatie; }
            set  
            {
                // The equality guard ends the chain when another setter clears this one: assigning
                // null to a selection that is already null returns at once. A non-null value
                // clears the other two, so only one selection is active.
                if (currentPartnerrelatie == value)
                {
                    return;
                }
                currentPartnerrelatie = value;
                if (currentPartnerrelatie != null)
                {
                    CurrentOuderrelatie = null;
                    CurrentRelatieAdres = null;
                }
                RaisePropertyChanged("CurrentPartnerrelatie");
            }
        }

        private Kindrelatie currentOuderrelatie;

        public Kindrelatie CurrentOuderrelatie
        {
            get { return currentOuderrelatie; }
            set
            {
                // Same exclusion as CurrentPartnerrelatie: choosing a parent relation clears the
                // partner and address selections.
                if (currentOuderrelatie == value)
                {
                    return;
                }
                currentOuderrelatie = value;
                if (currentOuderrelatie != null)
                {
                    CurrentPartnerrelatie = null;
                    CurrentRelatieAdres = null;
                }
                RaisePropertyChanged("CurrentOuderrelatie");
            }
        }

        private RelatieAdres currentRelatieAdres;

        public RelatieAdres CurrentRelatieAdres
        {
            get { return currentRelatieAdres; }
            set
            {
                // Same exclusion again: choosing a relatie address clears the partner and parent
                // selections.
                if (currentRelatieAdres == value)
                {
                    return;
                }
                currentRelatieAdres = value;
                if (currentRelatieAdres != null)
                {
                    CurrentPartnerrelatie = null;
                    CurrentOuderrelatie = null;
                }
                RaisePropertyChanged("CurrentRelatieAdres");
            }
        }

        public Adres CurrentAdres  
        {
            get
            {
                // A partner relation stores the two persons in either order, so the side that is
                // not Persoon is returned. Example: Persoon.ID 7 and a relation with PersoonID1 7
                // and PersoonID2 9 returns Persoon2.Adres.
                if (CurrentPartnerrelatie != null)
                {
                    return CurrentPartnerrelatie.PersoonID1 != Persoon.ID
                        ? CurrentPartnerrelatie.Persoon1.Adres
                        : CurrentPartnerrelatie.Persoon2.Adres;
                }
                else if (CurrentOuderrelatie != null)
                {
                    return CurrentOuderrelatie.Ouder.Adres;
                }
                else if (CurrentRelatieAdres != null)
                {
                    return CurrentRelatieAdres.Adres;
                }
                // Null when nothing is selected, which keeps CanConfirm false.
                return null;
            }
        }

        public PersoonAdresSelectViewModel(WindowViewModel parentViewModel, Persoon persoon)
        {
            // Set initial values of the dialog window
            Persoon = persoon;
            WindowTitle = "Selecteer een bestaand adres";
            InitialWidth = 800;
            InitialHeight = 600;
            
            // For a stored person both directions of partner relations are loaded with the
            // partner's Adres, and Entity Framework relationship fix-up fills
            // Persoon.Partnerrelaties. A person still being added is read only from its in-memory
            // collections.
            if (!Persoon.IsAdded)
            {
                parentViewModel.DbContext.Partnerrelaties.Where(r => r.PersoonID1 == Persoon.ID).Include(r => r.Persoon2.Adres).Load();
                parentViewModel.DbContext.Partnerrelaties.Where(r => r.PersoonID2 == Persoon.ID).Include(r => r.Persoon1.Adres).Load();
            }
            Partnerrelaties = Persoon.Partnerrelaties.ToList();
            
            if (!Persoon.IsAdded)
            {
                // Loads the relations in which this person is the child, together with each
                // parent's Adres.
                parentViewModel.DbContext.Entry(Persoon).Collection(p => p.IsKindrelaties).Query().Include(r => r.Ouder.Adres).Load();
            }
            Ouderrelaties = Persoon.IsKindrelaties.ToList();
            
            if (!Persoon.IsAdded)
            {
                // Loads the contact links together with every linked relatie's addresses and their
                // Adres rows.
                parentViewModel.DbContext.Entry(Persoon).Collection(p => p.RelatieContactpersonen).Query().Include(rc => rc.Relatie.RelatieAdressen.Select(ra => ra.Adres)).Load();
            }
            // Addresses of all linked relaties are flattened into one list, sorted by relatie Naam
            // and then by AdresID.
            RelatieAdressen = Persoon.RelatieContactpersonen.SelectMany(rc => rc.Relatie.RelatieAdressen).OrderBy(ra => ra.Relatie.Naam).ThenBy(ra => ra.AdresID).ToList();
        }

        protected override bool CanConfirm()
        {
            // A selected partner or parent whose Adres is null also gives null here, so the dialog
            // cannot be confirmed on it.
            return CurrentAdres != null;
        }
    }
}
