/*
 * Backs a search dialog that lists client relaties with report data, for callers that read
 * CurrentRelatie after confirmation. LoadReadOnlyData queries the clients for the current IsActief
 * value and keeps them in relaties. ZoekRelaties then filters that cached list in memory on each
 * Zoektekst change, so typing causes no database query. CanConfirm needs a selected relatie.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Domain.Resources;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class ReportKlantSelectViewModel : DialogViewModel
    {
        private string zoektekst = "";

        private Relatie currentRelatie;

        public Relatie CurrentRelatie
        {
            get { return currentRelatie; }
            set
            {
                currentRelatie = value;
                RaisePropertyChanged("CurrentRelatie");
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Unchanged text is ignored; any change refilters the cached list at once.
                if (value == zoektekst)
                {
                    return;
                }
                zoektekst = value;
                FilteredRelaties = ZoekRelaties();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private bool isActief = true;

        public bool IsActief
        {
            get { return isActief; }
            set
            {
                // Toggling reloads from the database, because IsActief is part of the query rather
                // than the in-memory filter.
                if (value == isActief)
                {
                    return;
                }
                isActief = value;
                LoadReadOnlyData();
                RaisePropertyChanged("IsActief");
            }
        }

        private List<Relatie> relaties, filteredRelaties;

        public List<Relatie> FilteredRelaties
        {
            get { return filteredRelaties; }
            set
            {
                filteredRelaties = value;
                RaisePropertyChanged("FilteredRelaties");
            }
        }

        public ReportKlantSelectViewModel()
        {
            WindowTitle = "Selecteer een BRANODEX-report klant";
            IsReadOnly = true;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        protected override void LoadReadOnlyData()
        {
            // Without a DbContext nothing is loaded and both lists keep their previous contents.
            if (DbContext == null) { return; }

            // Example: IsActief true keeps clients whose Klant.IsVervallen is false; IsActief
            // false keeps only the vervallen clients.
            relaties = DbContext.Relaties.AsNoTracking()
                .Where(RelatieService.CreateRelatieTypeFilter(RelatieType.Klant))
                .Where(r => r.Klant.IsVervallen != IsActief)
                .Include(r => r.Klant)
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode)
                .ToList();

            // Yields the IDs of non-particulier clients that have at least one tblPMReport row;
            // DISTINCT removes repeats from the join, and the list then narrows relaties in
            // memory.
            List<int> pmReportRelatieIDs = DbContext.Database.SqlQuery<int>(@"
SELECT DISTINCT Klanten.RelatieID 
FROM Klanten 
INNER JOIN tblPMReport ON tblPMReport.RelatieID = Klanten.RelatieID 
WHERE Klanten.IsParticulier = 0").ToList();
            relaties = relaties.Where(r => pmReportRelatieIDs.Contains(r.ID)).ToList();

            FilteredRelaties = ZoekRelaties();
        }

        /// <summary>
        /// Expects relaties to have been filled by LoadReadOnlyData. An empty search keeps every
        /// relatie; otherwise a relatie stays when its Naam, Zoekcode or Klant.Klantnummer contains
        /// the text, ignoring case. For example, "ams" matches Zoekcode "AMS01".
        /// </summary>
        private List<Relatie> ZoekRelaties()
        {
            return relaties.Where(r =>
            {
                if (!string.IsNullOrEmpty(Zoektekst))
                {
                    if (string.IsNullOrEmpty(r.Naam) || !r.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                    {
                        if (string.IsNullOrEmpty(r.Zoekcode) || !r.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                        {
                            if (string.IsNullOrEmpty(r.Klant.Klantnummer) || !r.Klant.Klantnummer.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                            {
                                return false;
                            }
                        }
                    }
                }
                return true;
            }).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentRelatie != null;
        }
    }
}
