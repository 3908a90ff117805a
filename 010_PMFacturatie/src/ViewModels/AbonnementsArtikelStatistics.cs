using System;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Counts and yearly revenue of the subscription lines of one subscription article.
    /// </summary>
    public class AbonnementsArtikelStatistics
    {
        public string SubscriptionArticleCode { get; set; }
        public string SubscriptionArticleName { get; set; }
        public bool SubscriptionArticleActive { get; set; }
        public int? SubscriptionArticleSequenceId { get; set; }
        public int ActiveSubscriptionsCount { get; set; }
        public int InactiveSubscriptionCount { get; set; }
        public int SubscriptionsToBeCanceld { get; set; }
        public int MonthSubscriptionsCount { get; set; }
        public int YearSubscriptionsCount { get; set; }
        public decimal YearRevenue { get; set; }
        public DateTime CurrentDateTime { get; set; }
    }

    /// <summary>
    /// One holder (subscription line) of a subscription article.
    /// </summary>
    public class AbonnementsArtikelLicentiehouders
    {
        public string BedrijfsNaam { get; set; }
        public decimal Aantal { get; set; }
        public bool RegelActief { get; set; }
        public bool AbonnementActief { get; set; }
        public decimal Bedrag { get; set; }
        public decimal EenmaligBedrag { get; set; }
        public bool SkipEenmaligBedrag { get; set; }
        public DateTime? StartDatum { get; set; }
        public DateTime? EndDatum { get; set; }
        public decimal SubTotaal { get; set; }
        public PeriodeEenheid PeriodeEenheid { get; set; }
        public decimal JaarOmzet { get; set; }
    }
}
