/*
 * Groups a URL, an integer report ID, a PmSbrReportStatus and a DateTime as plain settable
 * properties.
 */
using System;

namespace BRANODEX.SBR
{
    public class SbrClientResponseCreateOpenSbrReport
    {
        public string Url { get; set; }
        public int PmSbrReportId { get; set; }

        public PmSbrReportStatus SbrReportStatus { get; set; }

        public DateTime currentDatum { get; set; }
    }
}
