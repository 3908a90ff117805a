/*
 * Lets the user map every country with an ID above 1000 to one with an ID of at most 1000. It then
 * points address rows at the chosen country and deletes the high-ID countries that no address uses
 * any more. LoadData fills both lists, and CanConfirm keeps Confirm blocked until every mapping
 * has a target.
 */
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class LandenConversieViewModel : DialogViewModel
    {
        private List<Land> isoLanden;
        public List<Land> IsoLanden
        {
            get
            {
                return isoLanden;
            }
            set
            {
                isoLanden = value;
                RaisePropertyChanged("IsoLanden");
            }
        }

        private List<LandMapping> landMappings;
        public List<LandMapping> LandMappings
        {
            get
            {
                return landMappings;
            }
            set
            {
                landMappings = value;
                RaisePropertyChanged("LandMappings");
            }
        }

        public LandenConversieViewModel()
        {
            WindowTitle = "Landenconversie";
            IsReadOnly = true;
            InitialWidth = 500;
            InitialHeight = 600;

        }

        protected override void LoadData()
        {
            // One sorted query serves both lists, so both come out ordered by Naam; a country with
            // ID 1000 lands in IsoLanden and one with ID 1001 in LandMappings.
            List<Land> landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();
            IsoLanden = landen.Where(l => l.ID <= 1000).ToList();
            LandMappings = landen.Where(l => l.ID > 1000).Select(l => new LandMapping(l)).ToList();

            base.LoadData();
        }

        protected override bool CanConfirm()
        {
            if (LandMappings != null)
            {
                // All returns true on an empty list, so when there are no high-ID countries the
                // dialog can still be confirmed.
                return LandMappings.All(lm => lm.IsoLand != null);
            }

            return false;
        }

        protected override void Confirm()
        {
            string sql;

            // Each mapping issues its own UPDATE; ExecuteSqlCommand binds the {0} and {1}
            // placeholders as parameters, here the target ID and the source ID.
            foreach (LandMapping landMapping in LandMappings)
            {
                sql = "UPDATE tblAdressen SET LandID = {0} WHERE LandID = {1}";
                DbContext.Database.ExecuteSqlCommand(sql, landMapping.IsoLand.ID, landMapping.OnbekendLand.ID);
            }

            // Runs only after all updates, so remapped countries no longer have addresses and are
            // removed; any high-ID row that addresses still reference is kept by the NOT EXISTS
            // test.
            sql = @"
DELETE from tblIsoLanden WHERE ID > 1000 AND NOT EXISTS (
    SELECT * FROM tblAdressen WHERE LandID = tblIsoLanden.ID)";
            DbContext.Database.ExecuteSqlCommand(sql);
            
            base.Confirm();
        }

        /// <summary>
        /// Pairs one source country with the target the user picks; IsoLand stays null until
        /// chosen, which is what CanConfirm checks.
        /// </summary>
        public class LandMapping
        {
            public Land OnbekendLand { get; set; }
            public Land IsoLand { get; set; }
            public LandMapping(Land onbekendLand)
            {
                OnbekendLand = onbekendLand;
            }
        }
    }
}
