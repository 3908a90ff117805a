using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Notes (aantekeningen) on relations: the years in use and the open notes of all relations.
    /// </summary>
    public class AantekeningService
    {
        private Entities dbContext;

        public AantekeningService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// The distinct years of the notes; a year that is not a number is left out.
        /// </summary>
        public List<int> GetBoekjaren()
        {
            return dbContext.Aantekeningen
                .Select(a => a.Jaar)
                .Distinct()
                .ToList()
                .Select(jaar => int.TryParse(jaar, out var boekjaar) ? (int?)boekjaar : null)
                .Where(boekjaar => boekjaar.HasValue)
                .Select(boekjaar => boekjaar.Value)
                .ToList();
        }

        /// <summary>
        /// The number of notes not yet handled, per relation, for the portal of a signed-in user;
        /// without a user the list is empty.
        /// </summary>
        public List<OpenstaandeAantekeningenView> GetOpenstaandeAantekeningenDetails(Personeelslid gebruiker)
        {
            if (gebruiker == null)
                return new List<OpenstaandeAantekeningenView>();

            return dbContext.Aantekeningen
                .Where(a => !a.IsAfgehandeld)
                .GroupBy(a => new { a.RelatieID, a.Relatie.Zoekcode, a.Relatie.Naam })
                .Select(g => new OpenstaandeAantekeningenView { RelatieID = g.Key.RelatieID, Zoekcode = g.Key.Zoekcode, RelatieNaam = g.Key.Naam, Aantal = g.Count() })
                .OrderBy(v => v.Zoekcode)
                .ToList();
        }
    }

    /// <summary>
    /// The open notes of one relation.
    /// </summary>
    public class OpenstaandeAantekeningenView
    {
        public int RelatieID { get; set; }

        public string Zoekcode { get; set; }

        public string RelatieNaam { get; set; }

        public int Aantal { get; set; }
    }
}
