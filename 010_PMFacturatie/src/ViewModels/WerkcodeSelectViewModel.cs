/*
 * Lets the user pick a work code that is not a sub code. The database query filters by group, by
 * the IsDirect setting and by active state, and an in-memory search filters by text. Each change
 * to Werkcodegroep, IsDirect or IsActief runs LoadReadOnlyData again, which rebuilds both the
 * group list and the code list. Zoektekst only refilters the codes already loaded. Werkcodesoorten
 * maps display labels to the three IsDirect values.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class WerkcodeSelectViewModel : DialogViewModel
    {
        private Werkcode currentWerkcode;
        private string zoektekst = "";
        private Werkcodegroep werkcodegroep;
        /// <summary>
        /// Starts true, so the first load lists only codes with IsDirect set.
        /// </summary>
        private bool? isDirect = true;
        private bool isWerkcodesoortEnabled;
        private bool isActief = true;
        /// <summary>
        /// Maps each label to a filter value: true keeps IsDirect codes, false keeps IsIndirect
        /// codes, and null applies no kind filter.
        /// </summary>
        private Dictionary<string, bool?> werkcodesoorten = new Dictionary<string, bool?>()
        {
            { "Direct", true },
            { "Indirect", false },
            { "Alles", null },
        };
        private List<Werkcode> werkcodes;
        private List<Werkcode> filteredWerkcodes;
        private List<Werkcodegroep> werkcodegroepen;

        public Werkcode CurrentWerkcode
        {
            get { return currentWerkcode; }
            set
            {
                currentWerkcode = value;
                RaisePropertyChanged("CurrentWerkcode");
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;
                FilteredWerkcodes = ZoekWerkcodes();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public Werkcodegroep Werkcodegroep
        {
            get { return werkcodegroep; }
            set
            {
                // An unchanged group returns early, so no reload runs.
                if (werkcodegroep == value)
                {
                    return;
                }

                werkcodegroep = value;
                LoadReadOnlyData();
                RaisePropertyChanged("Werkcodegroep");
            }
        }

        public bool? IsDirect
        {
            get { return isDirect; }
            set
            {
                if (isDirect == value)
                {
                    return;
                }
                isDirect = value;
                LoadReadOnlyData();
                RaisePropertyChanged("IsDirect");
            }
        }

        public bool IsWerkcodesoortEnabled
        {
            get { return isWerkcodesoortEnabled; }
            set
            {
                isWerkcodesoortEnabled = value;
                RaisePropertyChanged("IsWerkcodesoortEnabled");
            }
        }

        public bool IsActief
        {
            get => isActief;
            set
            {
                // The query compares w.IsActief for equality, so false lists only inactive codes
                // rather than all of them.
                if (value == isActief)
                {
                    return;
                }
                isActief = value;
                LoadReadOnlyData();
                RaisePropertyChanged("IsActief");
            }
        }

        public List<Werkcode> FilteredWerkcodes
        {
            get { return filteredWerkcodes; }
            set
            {
                filteredWerkcodes = value;
                RaisePropertyChanged("FilteredWerkcodes");
            }
        }

        public List<Werkcodegroep> Werkcodegroepen
        {
            get { return werkcodegroepen; }
            set
            {
                werkcodegroepen = value;
                RaisePropertyChanged("Werkcodegroepen");
            }
        }

        public Dictionary<string, bool?> Werkcodesoorten { get { return werkcodesoorten; } }

        public WerkcodeSelectViewModel(bool skipIndirecteWerkcodes = true)
        {
            WindowTitle = "Selecteer een werkcode";
            IsReadOnly = true;
            InitialWidth = 900;
            InitialHeight = 700;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            // With the default skipIndirecteWerkcodes of true, the kind choice is disabled while
            // IsDirect stays true.
            IsWerkcodesoortEnabled = !skipIndirecteWerkcodes;
        }

        protected override void LoadReadOnlyData()
        {
            DbContext.Prijsperiodes.Load();
            DbContext.Tariefcodes.Load();
            DbContext.WerkcodeTariefcodes.Load();
            DbContext.Tariefcodebedragen.Load();

            // The group list is queried again on every load, replacing the previous list instance.
            Werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
            // A null group becomes 0, which the query below treats as no group filter, so codes
            // from all groups pass.
            int werkcodegroepID = Werkcodegroep == null ? 0 : Werkcodegroep.ID;
            // IsDirect has three values: null keeps every code, true requires w.IsDirect and false
            // requires w.IsIndirect, so a code with both flags set appears under either choice.
            // Sub codes are always excluded and WerkcodeArtikelen are loaded eagerly. Ordering by
            // the string ID is textual, so "10" comes before "9".
            werkcodes = DbContext.Werkcodes.Where(w => werkcodegroepID == 0 || w.WerkcodegroepID == werkcodegroepID)
                                              .Where(w => IsDirect == null || (IsDirect == true && w.IsDirect) || (IsDirect == false && w.IsIndirect))
                                              .Where(w => w.IsActief == IsActief)
                                              .Where(w => w.IsSub == false)
                                              .Include(w => w.WerkcodeArtikelen)
                                              .OrderBy(m => m.ID).ToList();

            FilteredWerkcodes = ZoekWerkcodes();
        }

        /// <summary>
        /// Filters the codes from the last load. An empty or null Zoektekst keeps all of them;
        /// otherwise a code matches when its ID or Omschrijving contains the text, ignoring case,
        /// so "ab" matches ID "AB12".
        /// </summary>
        private List<Werkcode> ZoekWerkcodes()
        {
            return (from w in werkcodes
                    where string.IsNullOrEmpty(Zoektekst)
                           || (!string.IsNullOrEmpty(w.ID) && w.ID.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                           || (!string.IsNullOrEmpty(w.Omschrijving) && w.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                    select w).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentWerkcode != null;
        }
    }
}
