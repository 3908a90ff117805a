/*
 * Declares the routed commands of the Balansen window together with small nested helper types:
 * selection criteria, budget rules, a kind-of-posting enum and a sorted period list with a movable
 * cursor. In TordeLixPerioden, Add validates a year and period, skips duplicates through Find,
 * keeps the list sorted chronologically and puts the cursor on the latest period. Find, Next,
 * Previous and Delete all move that shared cursor, so callers must not assume CurrentPeriod is
 * stable across these calls. ReInitialize empties the list and sets how many periods a year may
 * have.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Controls.Primitives;
using System.Windows.Forms;
using System.ComponentModel;

using BRANODEX.Controls;
using BRANODEX.CompositeControls;
using BRANODEX.File.Registration;

using BRANODEX.Domain;
using MessageBox = System.Windows.MessageBox;
using UserControl = System.Windows.Controls.UserControl;

namespace PM_TordeLix
{
    /// <summary>
    /// Interaction logic for Balansen.xaml
    /// </summary>
    public partial class Balansen : Window, INotifyPropertyChanged
    {

        /// <summary>
        /// A RoutedCommand carries no handler of its own; each of these static instances is shared
        /// by every Balansen window and runs whatever CommandBinding along the element route
        /// handles it.
        /// </summary>
        public static RoutedCommand SaveEigenschappen = new RoutedCommand();
        public static RoutedCommand TordeLixBeheer = new RoutedCommand();
        public static RoutedCommand StartReport = new RoutedCommand();
        public static RoutedCommand PrintAlles = new RoutedCommand();
        public static RoutedCommand PrintJournaalposten = new RoutedCommand();
        public static RoutedCommand PrintHerrubriceringen = new RoutedCommand();
        public static RoutedCommand PrintFiscaleCorrecties = new RoutedCommand();
        public static RoutedCommand PrintZonderCorrecties = new RoutedCommand();
        public static RoutedCommand PrintBalansPosten = new RoutedCommand();
        public static RoutedCommand PrintBalansPostenSub = new RoutedCommand();
        public static RoutedCommand PrintBalansPostenHoofd = new RoutedCommand();
        public static RoutedCommand PrintBalansPostenDetail = new RoutedCommand();
        public static RoutedCommand PrintVerliesEnWinstPosten = new RoutedCommand();
        public static RoutedCommand PrintVerliesEnWinstPostenSub = new RoutedCommand();
        public static RoutedCommand PrintVerliesEnWinstPostenHoofd = new RoutedCommand();
        public static RoutedCommand PrintVerliesEnWinstPostenDetail = new RoutedCommand();
        public static RoutedCommand Importeren = new RoutedCommand();
        public static RoutedCommand Rekeningen = new RoutedCommand();
        public static RoutedCommand HandmatigeInvoer = new RoutedCommand();
        public static RoutedCommand BoekingenInvoeren = new RoutedCommand();
        public static RoutedCommand UitlegFDF = new RoutedCommand();
        public static RoutedCommand Instellingen = new RoutedCommand();
        public static RoutedCommand InstellingenBudget = new RoutedCommand();
        public static RoutedCommand KopieerBudget = new RoutedCommand();
        public static RoutedCommand ImporteerBudget = new RoutedCommand();

        /// <summary>
        /// Holds the company, year and period to select on, with the language defaulting to "NL".
        /// </summary>
        private class selectiecriteria
        {
            public int Company;
            public int Jaar;
            public int Periode;
            public string Taal = "NL";
            public string database = "";
        }

        #region Perioden

        private class BalancePeriode
        {
            /// <summary>
            /// Both fields start at -1 and are always overwritten by Add before the period enters
            /// the list.
            /// </summary>
            public int iJaar = -1;
            public int iMaand = -1;
        }

        private class comparePerioden : IComparer
        {
            /// <summary>
            /// Orders periods by the key year * 100 + period, e.g. 2023/12 gives 202312 and 2024/1
            /// gives 202401, so the difference 89 is positive and 2024/1 sorts later.
            /// </summary>
            int IComparer.Compare(Object x, Object y)
            {
                BalancePeriode a = (BalancePeriode)x;
                BalancePeriode b = (BalancePeriode)y;
                int vA = a.iJaar * 100 + a.iMaand;
                int vB = b.iJaar * 100 + b.iMaand;
                // The key stays correct because Add limits periods to at most 53, below 100, and
                // years to 1000..9999, so the subtraction cannot overflow an int.
                return vA - vB;
            }
        }

        private class TordeLixPerioden
        {
            private comparePerioden compArray = new comparePerioden();
            /// <summary>
            /// Kept sorted by compArray after every insertion, so index order is chronological
            /// order.
            /// </summary>
            private ArrayList alPerioden = new ArrayList();
            public BalancePeriode CurrentPeriod
            {
                get
                {
                    // An empty list yields null instead of indexing with the cursor.
                    if (alPerioden.Count == 0)
                        return null;
                    else
                        return (BalancePeriode)alPerioden[huidigeIndex];
                }
            }
            /// <summary>
            /// Upper bound for a period number in Add; 12 unless ReInitialize sets 13 or 53.
            /// </summary>
            private int aantalPerioden = 12;
            /// <summary>
            /// Cursor into alPerioden, changed by Add, Find, Next, Previous, Delete and
            /// ReInitialize.
            /// </summary>
            private int huidigeIndex;

            /// <summary>
            /// constructor aanmaken.
            /// </summary>
            public TordeLixPerioden()
            {
            }

            /// <summary>
            /// Toevoegen van een nieuwe (unieke) periode
            /// </summary>
            public void Add(int jaar, int periodeInJaar)
            {
                // Out-of-range input throws before the list is touched, so a rejected call leaves
                // list and cursor unchanged.
                if ((jaar < 1000) || (jaar > 9999))
                    throw new ArgumentOutOfRangeException("jaar : " + jaar.ToString());
                if ((periodeInJaar < 1) || (periodeInJaar > aantalPerioden))
                    throw new ArgumentOutOfRangeException("periode : " + periodeInJaar.ToString());

                // Find also moves the cursor, so adding a duplicate makes that existing period
                // current without adding anything.
                if (Find(jaar, periodeInJaar) == null)
                {
                    BalancePeriode p = new BalancePeriode();
                    p.iJaar = jaar;
                    p.iMaand = periodeInJaar;
                    alPerioden.Add(p);
                    alPerioden.Sort(compArray);
                    // After sorting, the cursor goes to the chronologically latest period, which
                    // is not necessarily the one just added.
                    huidigeIndex = alPerioden.Count - 1;
                }
            }

            /// <summary>
            /// Een periode verwijderen.
            /// </summary>
            public void Delete(int jaar, int periodeInJaar)
            {
                // Find first moves the cursor to the removed period, so after removal the cursor
                // points at the period that followed it.
                BalancePeriode b = Find(jaar, periodeInJaar);
                if (b != null)
                {
                    alPerioden.Remove(b);
                    // When the last period was removed the cursor is pulled back to the new last
                    // index, or to 0 if the list is now empty.
                    if (huidigeIndex >= alPerioden.Count)
                        huidigeIndex = Math.Max(0, alPerioden.Count - 1);
                }
            }

            /// <summary>
            /// Geeft aan of er een volgende periode is.
            /// </summary>
            public bool HasNext()
            {
                if (huidigeIndex == alPerioden.Count - 1)
                    return false;
                return true;
            }

            /// <summary>
            /// Geef de volgende periode.
            /// </summary>
            public BalancePeriode Next()
            {
                // At the end Next returns null and leaves the cursor where it is.
                if (huidigeIndex >= alPerioden.Count-1)
                    return null;
                return (BalancePeriode)alPerioden[++huidigeIndex];
            }

            /// <summary>
            /// Zijn er eerdere periodes?
            /// </summary>
            public bool HasPrevious()
            {
                if (huidigeIndex == 0)
                    return false;
                return true;
            }

            /// <summary>
            /// Geef een eerdere periode.
            /// </summary>
            public BalancePeriode Previous()
            {
                // At the start Previous returns null without moving the cursor.
                if (huidigeIndex <= 0)
                    return null;
                return (BalancePeriode)alPerioden[--huidigeIndex];
            }

            /// <summary>
            /// Zoek een periode en maak deze de actieve.
            /// </summary>
            public BalancePeriode Find(int jaar, int periodeInJaar)
            {
                // A linear scan; the first match by year and period becomes the current period.
                for (int i = 0; i < alPerioden.Count; i++)
                {
                    BalancePeriode p = (BalancePeriode)alPerioden[i];
                    if (p.iJaar == jaar)
                        if (p.iMaand == periodeInJaar)
                        {
                            huidigeIndex = i;
                            return p;
                        }
                }
                return null;
            }

            public void ReInitialize(int regime)
            {
                alPerioden.Clear();
                // Any other regime keeps the previous number of periods per year, while the list
                // is still cleared.
                if (regime == 12 || regime == 13 || regime == 53)
                {
                    aantalPerioden = regime;
                }
                huidigeIndex = 0;
            }
        }

        #endregion

        #region Budget rules

        private class BudgetRules
        {
            public string JournalCode { get; set; }
            public double Percentage { get; set; }
        }

        #endregion

        /// <summary>
        /// The explicit values 0, 1 and 2 fix each kind's integer value independent of declaration
        /// order.
        /// </summary>
        private enum SoortPost
        {
            JournaalPost = 0,
            Herrubricering = 1,
            FiscaleCorrectie = 2,
        }
    }
}
