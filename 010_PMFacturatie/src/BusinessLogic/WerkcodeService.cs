/*
 * Answers whether the current user may use invoicing variables, based on licence and authorization
 * checks.
 */
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;

namespace PM_Facturatie.BusinessLogic
{
    public class WerkcodeService
    {
        /// <summary>
        /// Left null by the parameterless constructor. HeeftFacturatiegegevensToegang does not use
        /// it.
        /// </summary>
        private Entities dbContext;

        public WerkcodeService()
        {
        }

        public WerkcodeService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        public bool HeeftFacturatiegegevensToegang()
        {
            // True only when both checks pass. The && operator skips the authorization check when
            // the licence check fails.
            return LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.FinancieleAdministratie)
                        && AuthorizationService.Current.HeeftToegang(BRANODEX.Domain.AutorisatieObjectID.FacturatieVariabelen);
        }
    }
}
