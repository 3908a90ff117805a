using System;
using System.Linq.Expressions;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public static class ContactpersoonService
    {
        /// <summary>
        /// Contact persons of relations of the given type, with the same rules as
        /// RelatieService.CreateRelatieTypeFilter; a null isActief ignores the lapsed flag of the
        /// relation's role. An unknown type gives null.
        /// </summary>
        public static Expression<Func<RelatieContactpersoon, bool>> CreateRelatieTypeFilter(RelatieType relatieType, bool? isActief)
        {
            switch (relatieType)
            {
                case RelatieType.Klant:
                    return rc => rc.Relatie.Klant != null && (isActief == null || rc.Relatie.Klant.IsVervallen != isActief);
                case RelatieType.Prospect:
                    return rc => rc.Relatie.IsProspect && (isActief == null || rc.Relatie.IsOverigeVervallen != isActief);
                case RelatieType.Leverancier:
                    return rc => rc.Relatie.Leverancier != null && (isActief == null || rc.Relatie.Leverancier.IsVervallen != isActief);
                case RelatieType.Adviseur:
                    return rc => rc.Relatie.Adviseur != null && (isActief == null || rc.Relatie.Adviseur.IsVervallen != isActief);
                case RelatieType.Kvk:
                    return rc => rc.Relatie.Kvk != null && (isActief == null || rc.Relatie.Kvk.IsVervallen != isActief);
                case RelatieType.Belastingdienst:
                    return rc => rc.Relatie.Belastingdienst != null && (isActief == null || rc.Relatie.Belastingdienst.IsVervallen != isActief);
                case RelatieType.Uwv:
                    return rc => rc.Relatie.Uwv != null && (isActief == null || rc.Relatie.Uwv.IsVervallen != isActief);
                case RelatieType.OverigeRelatie:
                    return rc => !rc.Relatie.IsProspect && rc.Relatie.Klant == null && rc.Relatie.Leverancier == null && rc.Relatie.Adviseur == null && rc.Relatie.Kvk == null && rc.Relatie.Belastingdienst == null && rc.Relatie.Uwv == null && (isActief == null || rc.Relatie.IsOverigeVervallen != isActief);
                default:
                    return null;
            }
        }
    }
}
