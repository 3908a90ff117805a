using System.Collections.Generic;
using System.Linq;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBR.Manager.Domain.Model
{
    /// <summary>
    /// Haalt gegevens van de aangemelde intermediair op bij de SBR web service.
    /// </summary>
    public class Data
    {
        public static Data Service { get; } = new Data();

        public List<ServicePersoonBedrijfsRol> LoadBedrijfsRollen(int persoonId, ServicePersoonBedrijfsRolType bedrijfsRolType, bool getInActiveRoles)
        {
            CommonService common = CommonService.Current;
            return common.SBR.GetBedrijfsRollen(common.Credentials, common.Credentials.Licentie, persoonId, bedrijfsRolType, getInActiveRoles).ToList();
        }

        public List<MedewerkerAutorisatieData> LoadAutorisaties(int persoonBedrijfsRolId)
        {
            CommonService common = CommonService.Current;
            return common.SBR.GetAutorisaties(common.Credentials, persoonBedrijfsRolId)
                .Select(a => new MedewerkerAutorisatieData(a)).ToList();
        }
    }

    /// <summary>
    /// De rechten van een medewerker voor één berichtsoort.
    /// </summary>
    public class MedewerkerAutorisatieData
    {
        public MedewerkerAutorisatieData(ServiceAutorisatie autorisatie)
        {
            Autorisatie = autorisatie;
        }

        public ServiceAutorisatie Autorisatie { get; }
        public string BerichtSoort => Autorisatie.BerichtSoort;
    }
}
