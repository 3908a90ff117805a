/*
 * A flat row that pairs an account number and a description with fifty-three nullable amount
 * slots, Bedrag01 to Bedrag53, and has no behaviour of its own. Each slot is read and written on
 * its own, so code that fills or totals the row has to name every slot it touches.
 */
namespace BRANODEX
{
    public class Balans53PeriodenData
    {
        /// <summary>
        /// Does nothing, so a new instance starts with both strings and all fifty-three amounts set
        /// to null.
        /// </summary>
        public Balans53PeriodenData()
        {

        }
        /// <summary>
        /// Held as text, so the account number is never parsed or reformatted on its way through
        /// this type.
        /// </summary>
        public string RekeningNummer { get; set; }
        public string Omschrijving { get; set; }
        /// <summary>
        /// Nullable, so an empty slot stays null instead of 0.0; in C# arithmetic a null slot makes
        /// the whole result null, e.g. a null Bedrag01 plus a Bedrag02 of 5.0 gives null, not 5.0.
        /// </summary>
        public double? Bedrag01 { get; set; }
        public double? Bedrag02 { get; set; }
        public double? Bedrag03 { get; set; }
        public double? Bedrag04 { get; set; }
        public double? Bedrag05 { get; set; }
        public double? Bedrag06 { get; set; }
        public double? Bedrag07 { get; set; }
        public double? Bedrag08 { get; set; }
        public double? Bedrag09 { get; set; }
        public double? Bedrag10 { get; set; }
        public double? Bedrag11 { get; set; }
        public double? Bedrag12 { get; set; }
        public double? Bedrag13 { get; set; }
        public double? Bedrag14 { get; set; }
        public double? Bedrag15 { get; set; }
        public double? Bedrag16 { get; set; }
        public double? Bedrag17 { get; set; }
        public double? Bedrag18 { get; set; }
        public double? Bedrag19 { get; set; }
        public double? Bedrag20 { get; set; }
        public double? Bedrag21 { get; set; }
        public double? Bedrag22 { get; set; }
        public double? Bedrag23 { get; set; }
        public double? Bedrag24 { get; set; }
        public double? Bedrag25 { get; set; }
        public double? Bedrag26 { get; set; }
        public double? Bedrag27 { get; set; }
        public double? Bedrag28 { get; set; }
        public double? Bedrag29 { get; set; }
        public double? Bedrag30 { get; set; }
        public double? Bedrag31 { get; set; }
        public double? Bedrag32 { get; set; }
        public double? Bedrag33 { get; set; }
        public double? Bedrag34 { get; set; }
        public double? Bedrag35 { get; set; }
        public double? Bedrag36 { get; set; }
        public double? Bedrag37 { get; set; }
        public double? Bedrag38 { get; set; }
        public double? Bedrag39 { get; set; }
        public double? Bedrag40 { get; set; }
        public double? Bedrag41 { get; set; }
        public double? Bedrag42 { get; set; }
        public double? Bedrag43 { get; set; }
        public double? Bedrag44 { get; set; }
        public double? Bedrag45 { get; set; }
        public double? Bedrag46 { get; set; }
        public double? Bedrag47 { get; set; }
        public double? Bedrag48 { get; set; }
        public double? Bedrag49 { get; set; }
        public double? Bedrag50 { get; set; }
        public double? Bedrag51 { get; set; }
        public double? Bedrag52 { get; set; }
        /// <summary>
        /// The last of the numbered slots; a total over the row has to run from Bedrag01 through
        /// this one to include every amount.
        /// </summary>
        public double? Bedrag53 { get; set; }
    }
}
