/*
 * One budget figure: a sub-code and RBE key, a year and period, and a nullable amount.
 */
namespace BRANODEX
{
    public class BudgetCijfersData
    {
        public string SubCode { get; set; }
        public string RBE { get; set; }
        public int Jaar { get; set; }
        public int Periode { get; set; }
        public double? Bedrag { get; set; }
    }
}
