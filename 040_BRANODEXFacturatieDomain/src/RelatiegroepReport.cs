/*
 * Defines a serializable report text whose constructor fixes its ReportTextType to Relatiegroep.
 */
using System;

namespace BRANODEX.Facturatie.Domain
{
    [Serializable]
    public class RelatiegroepReport : ReportText
    {
        public RelatiegroepReport()
        {
            ReportTextType = ReportTextType.Relatiegroep;
        }
    }
}
