using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;

namespace PM_Facturatie.ViewModels
{
    public partial class OnderhandenWerkViewModel
    {
        /// <summary>
        /// Work in progress per relation and entity over the registrations that fit the filters:
        /// registrations outside agreements count as open, invoiced or written off by their
        /// quantities; registrations under an agreement are compared with what was invoiced or
        /// written off of them.
        /// </summary>
        private List<RelatieView> GetRelaties()
        {
            var service = new DagregistratieService(DbContext);
            var query = service.GetDagregistraties(null,
                FilterViewModel.Startdatum, FilterViewModel.Einddatum, FilterViewModel.Jaar, FilterViewModel.Eindjaar,
                FilterViewModel.RelatieId, FilterViewModel.EntiteitId, FilterViewModel.PersoneelslidId,
                FilterViewModel.WerkcodeId, FilterViewModel.EindWerkcodeId, FilterViewModel.ArtikelCode, FilterViewModel.EindArtikelCode,
                FilterViewModel.WerkcodegroepId, FilterViewModel.DeclarantId);

            if (FilterViewModel.IsAfspraakfactuur.HasValue)
            {
                var isAfspraakfactuur = FilterViewModel.IsAfspraakfactuur.Value;
                query = query.Where(d => d.AfspraakID.HasValue == isAfspraakfactuur);
            }
            if (IsActieveRelaties.HasValue)
            {
                var isVervallen = !IsActieveRelaties.Value;
                query = query.Where(d => d.Relatie.Klant.IsVervallen == isVervallen);
            }

            var dagregistraties = query
                .Include(d => d.Relatie.Klant)
                .Include(d => d.Entiteit)
                .Include(d => d.Facturaties)
                .ToList();

            return dagregistraties
                .GroupBy(d => new { d.Relatie, d.Entiteit })
                .Select(g => CreateRelatieView(g.Key.Relatie, g.Key.Entiteit, g.ToList()))
                .OrderBy(r => r.Relatie?.Zoekcode)
                .ToList();
        }

        private static RelatieView CreateRelatieView(Relatie relatie, Entiteit entiteit, List<Dagregistratie> dagregistraties)
        {
            var registraties = dagregistraties.Where(d => !d.AfspraakID.HasValue).ToList();
            var afspraakregistraties = dagregistraties.Where(d => d.AfspraakID.HasValue).ToList();
            return new RelatieView
            {
                Relatie = relatie,
                Klant = relatie?.Klant,
                Entiteit = entiteit,
                BedragRegistraties = registraties.Sum(d => d.Bedrag),
                BedragRegistratiesOpen = registraties.Sum(d => Bedrag(d, d.AantalOpen)),
                BedragRegistratiesGefactureerd = registraties.Sum(d => Bedrag(d, d.AantalGefactureerd)),
                BedragRegistratiesAfgeboekt = registraties.Sum(d => Bedrag(d, d.AantalAfgeboekt)),
                BedragAfspraakregistraties = afspraakregistraties.Sum(d => d.Bedrag),
                BedragAfsprakenGefactureerd = afspraakregistraties.Sum(d => Bedrag(d, d.AantalGefactureerd)),
                BedragAfsprakenAfgeboekt = afspraakregistraties.Sum(d => Bedrag(d, d.AantalAfgeboekt))
            };
        }

        private static decimal Bedrag(Dagregistratie dagregistratie, decimal aantal)
        {
            return Math.Round(aantal * dagregistratie.Eenheidsprijs, 2, MidpointRounding.AwayFromZero);
        }
    }
}
