/*
 * One row of a grouped budget comparison: group, subgroup and subcode keys with their
 * descriptions, followed by realised, budget, difference, percent and Min1 realised figures, each
 * for the period and again cumulatively.
 */
namespace BRANODEX
{
    public class BudgetData
    {
        public string Groep { get; set; }
        public string SubGroep { get; set; }
        public string SubCode { get; set; }
        public string GroepOmschrijving { get; set; }
        public string SubGroepOmschrijving { get; set; }
        public string SubCodeOmschrijving { get; set; }
        /// <summary>
        /// Every figure is nullable, so an empty cell stays null instead of becoming 0.
        /// </summary>
        public double? Gerealiseerd { get; set; }
        public double? Budget { get; set; }
        public double? Verschil { get; set; }
        public double? Procent { get; set; }
        public double? GerealiseerdMin1 { get; set; }
        public double? CumGerealiseerd { get; set; }
        public double? CumBudget { get; set; }
        public double? CumVerschil { get; set; }
        public double? CumProcent { get; set; }
        public double? CumGerealiseerdMin1 { get; set; }
    }
}
