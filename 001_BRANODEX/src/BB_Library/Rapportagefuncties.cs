/*
 * Reporting helpers for period-based balances. The main routine merges a current-year and a
 * previous-year PeriodeBalans table into one table keyed by Bridge code. Its Periode1 to Periode13
 * columns run from the tail of the previous year into the current year. The other static methods
 * map a periods-per-year count to a VerslagCyclus and list the period numbers that close a
 * reporting cycle up to an end period. They also test whether that end period is one of them, find
 * the last week number of a calendar year and classify a bridge number into an account kind. Only
 * the merge uses the shared static Miscelaneous instance, and only
 * checkIfFirstPeriodNeedsToBeSkipped calls another helper.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using BB_Library;
using System.Reflection;
using System.Data;
using BRANODEX;


namespace BB_Library
{
    /// <summary>
    /// All members are static, so callers use the class without creating an instance.
    /// </summary>
    public class Rapportagefuncties
    {

        /// <summary>
        /// Shared by every call of the merge routine, which passes each OmsBridge to Null2String
        /// with "" as the second argument.
        /// </summary>
        private static BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();

       
        /// <summary>
        /// Reads a public property by name through reflection. GetProperty returns null when no
        /// such property exists, so a wrong name surfaces here as a NullReferenceException. The
        /// merge routine's catch blocks turn that, or any getter failure, into 0.
        /// </summary>
        public static object GetPropValue(object src, string propName)
        {
            return src.GetType().GetProperty(propName).GetValue(src, null);
        }


        /// <summary>
        /// Output slot k (1-based) follows a plan: first aantalPeriodenVorigBoekjaar slots from the
        /// previous year, then aantalPeriodenHuidigBoekjaar slots from the current year. Rows come
        /// one per current-year Bridge, sorted by Bridge, followed by previous-year Bridges absent
        /// from the current year. Periode0 and any slot the plan does not reach stay null, and
        /// planned slots that cannot be read get 0.
        /// </summary>
        public static NewDataSet.PeriodeBalansDataTable mergePeriodeBalansDataTable(NewDataSet.PeriodeBalansDataTable DThuidigBoekjaar, int aantalPeriodenHuidigBoekjaar, NewDataSet.PeriodeBalansDataTable DTVorigBoekjaar, int aantalPeriodenVorigBoekjaar, VerslagCyclus currentVerslagCyclus)        
        {
            NewDataSet.PeriodeBalansDataTable mergedDataTable = new NewDataSet.PeriodeBalansDataTable();
            
            // Built once and reused for every row, so all output rows share the same
            // slot-to-source layout.
            List<HowToUsePeriode> howToUsePerioden = new List<HowToUsePeriode>();
            int i = 1;
            // Previous-year source columns count back from (int)currentVerslagCyclus: with that
            // value 12 and 2 previous periods, slot 1 reads Periode10 and slot 2 reads Periode11.
            for (int j = aantalPeriodenVorigBoekjaar; j > 0; j--)
            {
                HowToUsePeriode howToUsePeriode0 = new HowToUsePeriode { Periode = i++, UseThisPeriodeAs = usePeriodeAs.VorigBoekjaar, GetThisPeriodeFromBase = (int)currentVerslagCyclus - j };
                howToUsePerioden.Add(howToUsePeriode0);

            }


            // Current-year source columns start at Periode0: after the 2 slots above, 3 current
            // periods fill slots 3, 4 and 5 from Periode0, Periode1 and Periode2.
            for (int j = 0; j < aantalPeriodenHuidigBoekjaar; j++)
            {
                HowToUsePeriode howToUsePeriode1 = new HowToUsePeriode { Periode = i++, UseThisPeriodeAs = usePeriodeAs.HuidigBoekjaar, GetThisPeriodeFromBase = j};
                howToUsePerioden.Add(howToUsePeriode1);
            }

            int huidigCountRows = DThuidigBoekjaar.Count;
            int vorigCountRows = DTVorigBoekjaar.Count;
            

            // Collected so the second loop adds only previous-year bridges not already emitted.
            // Contains is a linear scan, so that pass compares every previous-year row against
            // this whole list.
            List<string> bridgeCodesInHuidigBoekjaar = new List<string>();

            // Sorting fixes the order of the first block of output rows, and each duplicate Bridge
            // value produces its own row.
            foreach(var rowHuidig in DThuidigBoekjaar.OrderBy(s => s.Bridge))
            {
                bridgeCodesInHuidigBoekjaar.Add(rowHuidig.Bridge);

                NewDataSet.PeriodeBalansRow newPeriodeBalansRow = mergedDataTable.NewPeriodeBalansRow();
                newPeriodeBalansRow.Bridge = rowHuidig.Bridge;
                newPeriodeBalansRow.OmsBridge = misc.Null2String(rowHuidig.OmsBridge, "");
                
                // Every column starts null, so Periode0 and any slot the plan skips stay null
                // instead of 0.
                newPeriodeBalansRow.SetPeriode0Null();
                newPeriodeBalansRow.SetPeriode1Null();
                newPeriodeBalansRow.SetPeriode2Null();
                newPeriodeBalansRow.SetPeriode3Null();
                newPeriodeBalansRow.SetPeriode4Null();
                newPeriodeBalansRow.SetPeriode5Null();
                newPeriodeBalansRow.SetPeriode6Null();
                newPeriodeBalansRow.SetPeriode7Null();
                newPeriodeBalansRow.SetPeriode8Null();
                newPeriodeBalansRow.SetPeriode9Null();
                newPeriodeBalansRow.SetPeriode10Null();
                newPeriodeBalansRow.SetPeriode11Null();
                newPeriodeBalansRow.SetPeriode12Null();
                newPeriodeBalansRow.SetPeriode13Null();
                

                // Takes the first previous-year row with the same Bridge. If none exists, this
                // bridge's previous-year slots get 0, not null.
                var rowVorig = DTVorigBoekjaar.FirstOrDefault(s => s.Bridge == rowHuidig.Bridge);

                foreach (HowToUsePeriode p in howToUsePerioden)
                {
                    // A slot gets 0 when its value is missing, unparsable or its read throws,
                    // because TryParse also writes 0 on failure.
                    double valuePeriode = 0;

                    try
                    {
                        if (p.UseThisPeriodeAs == usePeriodeAs.HuidigBoekjaar)
                        {
                            // The value is converted with ToString and parsed back with
                            // double.TryParse, which uses the current culture's number format.
                            double.TryParse(GetPropValue(rowHuidig, "Periode" + p.GetThisPeriodeFromBase.ToString()).ToString(), out valuePeriode);
                        }
                        if (p.UseThisPeriodeAs == usePeriodeAs.VorigBoekjaar && rowVorig != null)
                        {
                            double.TryParse(GetPropValue(rowVorig, "Periode" + p.GetThisPeriodeFromBase.ToString()).ToString(), out valuePeriode);
                        }
                    }
                    catch { }

                    // Only slots 1 to 13 are assigned, so plan entries numbered above 13 are
                    // computed but never stored.
                    if (p.Periode == 1) { newPeriodeBalansRow.Periode1 = valuePeriode; };
                    if (p.Periode == 2) { newPeriodeBalansRow.Periode2 = valuePeriode; };
                    if (p.Periode == 3) { newPeriodeBalansRow.Periode3 = valuePeriode; };
                    if (p.Periode == 4) { newPeriodeBalansRow.Periode4 = valuePeriode; };
                    if (p.Periode == 5) { newPeriodeBalansRow.Periode5 = valuePeriode; };
                    if (p.Periode == 6) { newPeriodeBalansRow.Periode6 = valuePeriode; };
                    if (p.Periode == 7) { newPeriodeBalansRow.Periode7 = valuePeriode; };
                    if (p.Periode == 8) { newPeriodeBalansRow.Periode8 = valuePeriode; };
                    if (p.Periode == 9) { newPeriodeBalansRow.Periode9 = valuePeriode; };
                    if (p.Periode == 10) { newPeriodeBalansRow.Periode10 = valuePeriode; };
                    if (p.Periode == 11) { newPeriodeBalansRow.Periode11 = valuePeriode; };
                    if (p.Periode == 12) { newPeriodeBalansRow.Periode12 = valuePeriode; };
                    if (p.Periode == 13) { newPeriodeBalansRow.Periode13 = valuePeriode; };
                }                
                mergedDataTable.AddPeriodeBalansRow(newPeriodeBalansRow);

            }

            // Second block: bridges found only in the previous year, kept in DTVorigBoekjaar's
            // order without sorting.
            foreach(var rowFromVorigBoekjaar in DTVorigBoekjaar.Where(s => !bridgeCodesInHuidigBoekjaar.Contains(s.Bridge)))
            {
                NewDataSet.PeriodeBalansRow newPeriodeBalansRow = mergedDataTable.NewPeriodeBalansRow();
                newPeriodeBalansRow.Bridge = rowFromVorigBoekjaar.Bridge;
                newPeriodeBalansRow.OmsBridge = misc.Null2String(rowFromVorigBoekjaar.OmsBridge, "");
                newPeriodeBalansRow.SetPeriode0Null();
                newPeriodeBalansRow.SetPeriode1Null();
                newPeriodeBalansRow.SetPeriode2Null();
                newPeriodeBalansRow.SetPeriode3Null();
                newPeriodeBalansRow.SetPeriode4Null();
                newPeriodeBalansRow.SetPeriode5Null();
                newPeriodeBalansRow.SetPeriode6Null();
                newPeriodeBalansRow.SetPeriode7Null();
                newPeriodeBalansRow.SetPeriode8Null();
                newPeriodeBalansRow.SetPeriode9Null();
                newPeriodeBalansRow.SetPeriode10Null();
                newPeriodeBalansRow.SetPeriode11Null();
                newPeriodeBalansRow.SetPeriode12Null();
                newPeriodeBalansRow.SetPeriode13Null();

                foreach (HowToUsePeriode p in howToUsePerioden)
                {
                    double valuePeriode = 0;
                    // Current-year entries skip the read, so their slots are written as 0 for
                    // these bridges.
                    if (p.UseThisPeriodeAs == usePeriodeAs.VorigBoekjaar)
                    {
                        try
                        {
                            double.TryParse(GetPropValue(rowFromVorigBoekjaar, "Periode" + p.GetThisPeriodeFromBase.ToString()).ToString(), out valuePeriode);
                        }
                        catch { }
                    }

                    PropertyInfo property = newPeriodeBalansRow.GetType().GetProperty("Periode" + p.Periode.ToString());

                    if (p.Periode == 1) { newPeriodeBalansRow.Periode1 = valuePeriode; };
                    if (p.Periode == 2) { newPeriodeBalansRow.Periode2 = valuePeriode; };
                    if (p.Periode == 3) { newPeriodeBalansRow.Periode3 = valuePeriode; };
                    if (p.Periode == 4) { newPeriodeBalansRow.Periode4 = valuePeriode; };
                    if (p.Periode == 5) { newPeriodeBalansRow.Periode5 = valuePeriode; };
                    if (p.Periode == 6) { newPeriodeBalansRow.Periode6 = valuePeriode; };
                    if (p.Periode == 7) { newPeriodeBalansRow.Periode7 = valuePeriode; };
                    if (p.Periode == 8) { newPeriodeBalansRow.Periode8 = valuePeriode; };
                    if (p.Periode == 9) { newPeriodeBalansRow.Periode9 = valuePeriode; };
                    if (p.Periode == 10) { newPeriodeBalansRow.Periode10 = valuePeriode; };
                    if (p.Periode == 11) { newPeriodeBalansRow.Periode11 = valuePeriode; };
                    if (p.Periode == 12) { newPeriodeBalansRow.Periode12 = valuePeriode; };
                    if (p.Periode == 13) { newPeriodeBalansRow.Periode13 = valuePeriode; };
                }
                mergedDataTable.AddPeriodeBalansRow(newPeriodeBalansRow);
            }

            return mergedDataTable;
        }
        /// <summary>
        /// Maps a periods-per-year count to a cycle: 1 is jaar, 4 kwartaal, 12 maand, 13 per4weken
        /// and 53 week. Any other value, including 0 or a negative number, gives none.
        /// </summary>
        public static VerslagCyclus ConvertToVerslagCyclus(int iVerslagCyclus)
        {
            if (iVerslagCyclus == 1)
            {
                return VerslagCyclus.jaar;
            }
            else if (iVerslagCyclus == 4)
            {
                return VerslagCyclus.kwartaal;
            }
            else if (iVerslagCyclus == 12)
            {
                return VerslagCyclus.maand;
            }
            else if (iVerslagCyclus == 13)
            {
                return VerslagCyclus.per4weken;
            }
            else if (iVerslagCyclus == 53)
            {
                return VerslagCyclus.week;
            }
            else
            {
                return VerslagCyclus.none;
            }      
        }
        /// <summary>
        /// Returns true when eindPeriode does not close a reporting cycle for this count and cycle.
        /// With 12 periods and kwartaal, eindPeriode 5 yields {3}, so the result is true, while
        /// eindPeriode 6 yields {3, 6}, so it is false. Unsupported combinations yield an empty
        /// list and therefore true.
        /// </summary>
        public static bool checkIfFirstPeriodNeedsToBeSkipped(int eindPeriode, VerslagCyclus currentVerslagCyclus, int aantalPerioden)
        {
            int[] gewenstePerioden = getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, eindPeriode, aantalPerioden);
            bool firstGewenstPeriode = false;
            bool isEndPeriodeInGewenstePerioden = false;
            
            foreach (int p in gewenstePerioden) {
                if (p == eindPeriode)
                {
                    isEndPeriodeInGewenstePerioden = true;
                }
            }

            if (!isEndPeriodeInGewenstePerioden)
            {
                firstGewenstPeriode = true;
            }
                
                
            return firstGewenstPeriode;
        }
        /// <summary>
        /// Lists, ascending, the period numbers up to eindPeriode that end a reporting cycle for
        /// the given periods-per-year count. Only counts 1, 12, 13 and 53 are handled. Any other
        /// count, or a cycle not listed under its count (week, for example), returns an empty
        /// array.
        /// </summary>
        public static int[] getGewenstePeriodenInBoekjaar(VerslagCyclus verslagCyclus, int startPeriode, int eindPeriode, int aantalPerioden) {

            // Starts empty. Each threshold reached grows the array by one and writes its new last
            // element, so thresholds must stay ascending for the indexes to line up.
            int[] gewenstePerioden = new int[0];

            switch (aantalPerioden)
            {
                case 1:
                    switch(verslagCyclus)
                    {                        
                        case VerslagCyclus.jaar:
                                // For a one-period year, any eindPeriode of at least 1 yields {1}.
                                if (eindPeriode >= 1) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 1; }
                            break;
                    }
                    
                    break;

                case 53:

                    switch (verslagCyclus)
                    {
                        case (VerslagCyclus.jaar):

                            // A yearly cycle counts only when eindPeriode equals the last period
                            // exactly, so eindPeriode 52 here yields an empty array.
                            if (eindPeriode == 53) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 53; }
                            
                            break;

                        case (VerslagCyclus.kwartaal):

                            // Quarters in a 53-period year end at 13, 26, 39 and 53, with the last
                            // quarter taking the extra period. For example, eindPeriode 30 gives
                            // {13, 26}.
                            if (eindPeriode >= 13) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 13; }
                            if (eindPeriode >= 26) { Array.Resize(ref gewenstePerioden, 2); gewenstePerioden[1] = 26; }
                            if (eindPeriode >= 39) { Array.Resize(ref gewenstePerioden, 3); gewenstePerioden[2] = 39; }
                            if (eindPeriode >= 53) { Array.Resize(ref gewenstePerioden, 4); gewenstePerioden[3] = 53; }                           

                            break;

                        case (VerslagCyclus.per4weken):

                            // Blocks end every fourth period, but the thirteenth ends at 53
                            // instead of 52, so eindPeriode 52 gives twelve entries ending at 48.
                            if (eindPeriode >= 4) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 4; }
                            if (eindPeriode >= 8) { Array.Resize(ref gewenstePerioden, 2); gewenstePerioden[1] = 8; }
                            if (eindPeriode >= 12) { Array.Resize(ref gewenstePerioden, 3); gewenstePerioden[2] = 12; }
                            if (eindPeriode >= 16) { Array.Resize(ref gewenstePerioden, 4); gewenstePerioden[3] = 16; }
                            if (eindPeriode >= 20) { Array.Resize(ref gewenstePerioden, 5); gewenstePerioden[4] = 20; }
                            if (eindPeriode >= 24) { Array.Resize(ref gewenstePerioden, 6); gewenstePerioden[5] = 24; }
                            if (eindPeriode >= 28) { Array.Resize(ref gewenstePerioden, 7); gewenstePerioden[6] = 28; }
                            if (eindPeriode >= 32) { Array.Resize(ref gewenstePerioden, 8); gewenstePerioden[7] = 32; }
                            if (eindPeriode >= 36) { Array.Resize(ref gewenstePerioden, 9); gewenstePerioden[8] = 36; }
                            if (eindPeriode >= 40) { Array.Resize(ref gewenstePerioden, 10); gewenstePerioden[9] = 40; }
                            if (eindPeriode >= 44) { Array.Resize(ref gewenstePerioden, 11); gewenstePerioden[10] = 44; }
                            if (eindPeriode >= 48) { Array.Resize(ref gewenstePerioden, 12); gewenstePerioden[11] = 48; }
                            if (eindPeriode >= 53) { Array.Resize(ref gewenstePerioden, 13); gewenstePerioden[12] = 53; }
                            
                            break;

                    }

                    break;

                case 13:

                    switch (verslagCyclus)
                    {
                        case (VerslagCyclus.jaar):

                            // Same exact-match rule as the 53-period yearly case: any eindPeriode
                            // other than 13 gives an empty array.
                            if (eindPeriode == 13) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 13; }

                            break;

                        case (VerslagCyclus.per4weken):

                            // With 13 periods per year, every period is a four-week period, so
                            // each period number 1 to 13 up to eindPeriode is listed.
                            if (eindPeriode >= 1) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 1; }
                            if (eindPeriode >= 2) { Array.Resize(ref gewenstePerioden, 2); gewenstePerioden[1] = 2; }
                            if (eindPeriode >= 3) { Array.Resize(ref gewenstePerioden, 3); gewenstePerioden[2] = 3; }
                            if (eindPeriode >= 4) { Array.Resize(ref gewenstePerioden, 4); gewenstePerioden[3] = 4; }
                            if (eindPeriode >= 5) { Array.Resize(ref gewenstePerioden, 5); gewenstePerioden[4] = 5; }
                            if (eindPeriode >= 6) { Array.Resize(ref gewenstePerioden, 6); gewenstePerioden[5] = 6; }
                            if (eindPeriode >= 7) { Array.Resize(ref gewenstePerioden, 7); gewenstePerioden[6] = 7; }
                            if (eindPeriode >= 8) { Array.Resize(ref gewenstePerioden, 8); gewenstePerioden[7] = 8; }
                            if (eindPeriode >= 9) { Array.Resize(ref gewenstePerioden, 9); gewenstePerioden[8] = 9; }
                            if (eindPeriode >= 10) { Array.Resize(ref gewenstePerioden, 10); gewenstePerioden[9] = 10; }
                            if (eindPeriode >= 11) { Array.Resize(ref gewenstePerioden, 11); gewenstePerioden[10] = 11; }
                            if (eindPeriode >= 12) { Array.Resize(ref gewenstePerioden, 12); gewenstePerioden[11] = 12; }
                            if (eindPeriode >= 13) { Array.Resize(ref gewenstePerioden, 13); gewenstePerioden[12] = 13; }

                            break;

                    }

                    break;

                case 12:

                    switch (verslagCyclus)
                    {
                        case (VerslagCyclus.jaar):

                            // Exact match again: only eindPeriode 12 yields {12}.
                            if (eindPeriode == 12) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 12; }

                            break;

                        case (VerslagCyclus.kwartaal):

                            // Quarter ends in a 12-period year: eindPeriode 8 gives {3, 6}.
                            if (eindPeriode >= 3) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 3; }
                            if (eindPeriode >= 6) { Array.Resize(ref gewenstePerioden, 2); gewenstePerioden[1] = 6; }
                            if (eindPeriode >= 9) { Array.Resize(ref gewenstePerioden, 3); gewenstePerioden[2] = 9; }
                            if (eindPeriode >= 12) { Array.Resize(ref gewenstePerioden, 4); gewenstePerioden[3] = 12; }

                            break;

                        case (VerslagCyclus.maand):

                            // Every month closes a cycle, so eindPeriode 4 gives {1, 2, 3, 4} and
                            // values above 12 stop at twelve entries.
                            if (eindPeriode >= 1) { Array.Resize(ref gewenstePerioden, 1); gewenstePerioden[0] = 1; }
                            if (eindPeriode >= 2) { Array.Resize(ref gewenstePerioden, 2); gewenstePerioden[1] = 2; }
                            if (eindPeriode >= 3) { Array.Resize(ref gewenstePerioden, 3); gewenstePerioden[2] = 3; }
                            if (eindPeriode >= 4) { Array.Resize(ref gewenstePerioden, 4); gewenstePerioden[3] = 4; }
                            if (eindPeriode >= 5) { Array.Resize(ref gewenstePerioden, 5); gewenstePerioden[4] = 5; }
                            if (eindPeriode >= 6) { Array.Resize(ref gewenstePerioden, 6); gewenstePerioden[5] = 6; }
                            if (eindPeriode >= 7) { Array.Resize(ref gewenstePerioden, 7); gewenstePerioden[6] = 7; }
                            if (eindPeriode >= 8) { Array.Resize(ref gewenstePerioden, 8); gewenstePerioden[7] = 8; }
                            if (eindPeriode >= 9) { Array.Resize(ref gewenstePerioden, 9); gewenstePerioden[8] = 9; }
                            if (eindPeriode >= 10) { Array.Resize(ref gewenstePerioden, 10); gewenstePerioden[9] = 10; }
                            if (eindPeriode >= 11) { Array.Resize(ref gewenstePerioden, 11); gewenstePerioden[10] = 11; }
                            if (eindPeriode >= 12) { Array.Resize(ref gewenstePerioden, 12); gewenstePerioden[11] = 12; }
                            
                            break;

                    }

                    break;

            }
            return gewenstePerioden;
        }
        /// <summary>
        /// Returns the count itself for the five counts 1, 4, 12, 13 and 53, and 0 for any other
        /// value.
        /// </summary>
        public static int getLaatstePeriodeInBoekjaar(int aantalPerioden)
        {
            int laatstePeriodeInBoekJaar = 0;
            switch (aantalPerioden)
            {
                case 1: laatstePeriodeInBoekJaar = 1;
                    break;
                case 4: laatstePeriodeInBoekJaar = 4;
                    break;
                case 12:laatstePeriodeInBoekJaar = 12;
                    break;
                case 13:laatstePeriodeInBoekJaar = 13;
                    break;
                case 53:laatstePeriodeInBoekJaar = 53;
                    break;
                default:laatstePeriodeInBoekJaar = 0;
                    break;
            }
            return laatstePeriodeInBoekJaar;
        }
        /// <summary>
        /// Returns the week number of 31 December, unless GetWeekOfYear reports week 1 for it. In
        /// that case it steps back one day at a time to the first date not in week 1.
        /// </summary>
        public static int GetLastWeekOfYear(int Year)
        {
            // This fresh local instance shadows the static misc field.
            BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();
            int weekOfYear;
            //start 31 december of this year
            DateTime aDate = new DateTime(Year, 12, 31);


            //decrease one by one
            weekOfYear = misc.GetWeekOfYear(aDate);
            // If 31 and 30 December both report week 1 and 29 December reports 52, the loop runs
            // twice and returns 52.
            while (weekOfYear == 1)
            {

                aDate = aDate.AddDays(-1);

                // Reaching 27 December returns 52 before that date is evaluated, so the loop only
                // checks 30, 29 and 28 December.
                if (aDate.Day == 27) { weekOfYear = 52; break; }

                weekOfYear = misc.GetWeekOfYear(aDate);
            }

            return weekOfYear;

        }
        /// <summary>
        /// Classifies a bridge number by fixed, non-overlapping ranges, so the check order does not
        /// matter. Numbers outside them, such as 0 to 3999, 8600 to 9099 or 9300 and above, return
        /// an empty string. For example, 8550 gives kostprijs.
        /// </summary>
        public static string SetRekeningSoort(int iBridge)
        {

            if (iBridge >= 8000 && iBridge <= 8499)        //8000 t/m 8499 omzet
            {
                return "omzet";
            }

            if (iBridge >= 4000 && iBridge <= 7999)        //4000 t/m 7999 kosten
            {
                return "kosten";
            }

            if (iBridge >= 8500 && iBridge <= 8599)        //8500 t/m 8599 kostprijs omzet
            {
                return "kostprijs";
            }

            if (iBridge >= 9100 && iBridge <= 9199)        //9100 t/m 9199 = renteopbrengst
            {
                return "renteopbrengst";
            }

            if (iBridge >= 9200 && iBridge <= 9299)        //9200 t/m 9299 = rentekosten
            {
                return "rentekosten";
            }

            return "";
        }
    }
}
