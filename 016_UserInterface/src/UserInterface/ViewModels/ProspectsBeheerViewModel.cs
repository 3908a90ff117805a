/*
 * Prospect management screen, built on the shared relation-management base with
 * RelatieType.Prospect. It only supplies the query that lists prospects.
 */
using BusinessLogic;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.File.Registration;
using BRANODEX.Security;
using UserInterface.Resources;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class ProspectsBeheerViewModel : RelatiesBeheerViewModelBase
	{
		
		public ProspectsBeheerViewModel() : base(RelatieType.Prospect)
		{
			this.WindowTitle = "Beheer - Prospects";
		}

		protected override List<Relatie> GetRelaties()
		{
			// Ophalen prospects
			return DbContext.Relaties.AsNoTracking()
				.Where(r => r.IsProspect && r.IsOverigeVervallen != IsActief
					&& (String.IsNullOrEmpty(Zoektekst)
						|| r.Zoekcode.Contains(Zoektekst)
						|| r.Naam.Contains(Zoektekst)))
				.Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
				.OrderBy(r => r.Zoekcode)
				.ToList();
		}
	}
}
