/*
 * Helpers that find the installed Microsoft Office version from registry App Paths entries and
 * executable file versions. They also capitalize Dutch names and place names, and compute week
 * numbers through the nl-NL calendar. CapitalizeAll works in two passes: it splits on spaces, then
 * re-splits each word on hyphens. Words listed in noCapWords stay lowercase.
 * InstalledOfficeVersion calls GetOfficeVersion, which calls GetOfficePath.
 */
using System;
using System.Linq;
using System.Text;
using Microsoft.Win32;
using System.Diagnostics;
using System.IO;
using System.Globalization;


namespace BRANODEX.Services
{
    public class HelperService
    {
        /// <summary>
        /// Lowercase particles that CapitalizeAll leaves uncapitalized. They are matched exactly
        /// against each lowercased word, so "Van" in the input is lowered first and then kept as
        /// "van".
        /// </summary>
        private static string[] noCapWords = new string[] 
        {
            "aan", 
            "den", 
            "de", 
            "van", 
            "a/d", 
            "a/h", 
            "op", 
            "in", 
            "en", 
            "'t", 
            "'s", 
            "het", 
            "een",
            "ter", 
            "ten", 
            "a-d",
            "a-h",
            "a",
            "d",
            "h"
        };
        #region -----MS OFFICE VERSION CHECK-----
        
        public OfficeVersion InstalledOfficeVersion
        {
            get
            {
                int version = 0;
                // Tries the components with enum values 0 to 4 in order. The first one whose
                // executable gives a nonzero major version decides the result.
                for (int i = 0; i <= 4; i++)
                {
                    version = GetOfficeVersion((OfficeComponent)i);
                    if (version != 0)
                    {
                        break;
                    }
                }
                // Unrecognised major numbers, including 0 when no component was found, map to
                // Other.
                switch (version)
                {
                    case 15:
                        return OfficeVersion.Office2013;
                    case 14:
                        return OfficeVersion.Office2010;
                    case 12:
                        return OfficeVersion.Office2007;
                    case 11:
                        return OfficeVersion.Office2003;
                    case 10:
                        return OfficeVersion.OfficeXP;
                    case 9:
                        return OfficeVersion.Office2000;
                    case 8:
                        return OfficeVersion.Office97;
                    case 7:
                        return OfficeVersion.Office95;
                    default:
                        return OfficeVersion.Other;
                }
            }
        }
        /// <summary>
        /// returns e.g. C:\PROGRA~1\MICROS~1\Office12\WINWORD.EXE
        /// </summary>
        /// <param name="officeComponent"></param>
        /// <returns></returns>
        public static string GetOfficePath(OfficeComponent officeComponent)
        {
            string exeName = String.Empty;
            switch (officeComponent)
            {
                case OfficeComponent.Word:
                    exeName = "winword.exe";
                    break;
                case OfficeComponent.Excel:
                    exeName = "excel.exe";
                    break;
                case OfficeComponent.PowerPoint:
                    exeName = "powerpnt.exe";
                    break;
                case OfficeComponent.Outlook:
                    exeName = "outlook.exe";
                    break;
                case OfficeComponent.Access:
                    exeName = "msaccess.exe";
                    break;
            }

            // A component without a mapped executable name gets null. A mapped one that is absent
            // from both registry hives gets an empty string.
            if (String.IsNullOrEmpty(exeName))
            {
                return null;
            }
            string key = string.Format(@"Software\Microsoft\Windows\CurrentVersion\App Paths\{0}", exeName);
            string path = String.Empty;
            //Check current user
            try
            {
                RegistryKey rk = Registry.CurrentUser.OpenSubKey(key, false);
                if (rk != null)
                {
                    // The default (unnamed) value of the App Paths key holds the executable path.
                    // Any exception while reading it is swallowed, and the lookup falls through to
                    // the local machine hive.
                    path = rk.GetValue(String.Empty).ToString();
                    rk.Close();
                }
            }
            catch { }

            if (!String.IsNullOrEmpty(path))
            {
                return path;
            }
            try
            {
                //Check local machine
                RegistryKey rk = Registry.LocalMachine.OpenSubKey(key, false);
                if (rk != null)
                {
                    path = rk.GetValue(String.Empty).ToString();
                    rk.Close();
                }
            }
            catch { }

            return path;
        }
        /// <summary>
        /// geeft major versie nummer, kan 0 zijn als er geen versie gevonden kan worden
        /// </summary>
        /// <param name="officeComponent"></param>
        /// <returns></returns>
        public int GetOfficeVersion(OfficeComponent officeComponent)
        {
            string filePath = GetOfficePath(officeComponent);
            // A null or empty path from GetOfficePath makes File.Exists false, so an unresolved
            // component reports version 0.
            if (!File.Exists(filePath))
            {
                return 0;
            }
            FileVersionInfo fileVersionInfo = FileVersionInfo.GetVersionInfo(filePath);
            if (fileVersionInfo == null)
            {
                return 0;
            }
            return fileVersionInfo.FileMajorPart;
        }

        #endregion

        #region -------HELPERS------------------------------------
        public static string CapitalizeAll(string Value)
        {
            // The separator pass can leave a leading particle lowercase, so the first character of
            // the whole result is then forced to uppercase. For example, "van de berg" becomes
            // "van de Berg" and then "Van de Berg". An empty input returns "".
            string sVul = CapitalizeAll(Value, ' ');
            string sTemp = "";
            for (int i = 0; i < sVul.Length; i++) {
                if (i == 0)
                {
                    sTemp = sVul[i].ToString().ToUpper();
                }
                else
                {
                    sTemp += sVul[i].ToString();
                } 
            }
            return sTemp;
        }

        public static string CapitalizeAll(string Value, char separator)
        {
            // The whole input is lowercased before splitting, so existing capitals are lost.
            // Consecutive separators produce empty words, which are kept and rejoined.
            string[] Waarden = Value.Trim().ToLower().Split(separator);
            // iedereen kapitaliseren behalve de ws//
            for (int i = 0; i < Waarden.Length; i++)
            {
                if (Array.IndexOf(noCapWords, Waarden[i]) <= -1)
                {
                    int start = 0;
                    // Character codes 39 and 45 are the apostrophe and hyphen. For "'t-zand",
                    // capitalizing starts at index 3, giving "'t-Zand".
                    if (Waarden[i].Length > 2 && Waarden[i][0] == 39 && Waarden[i][2] == 45) start = 3;   // behoudt de kleine t in 't-
                     
                    string sTmp = "";
                    for (int j = 0; j < Waarden[i].Length; j++)
                    {
                        if (j == start )
                        {
                            sTmp += Waarden[i].Substring(j, 1).ToUpper();
                        }
                        // een naamdeel dat met ij begint krijgt IJ als hoofdletter.
                        else if (j == start+1 && Waarden[i][start] == 'i' && Waarden[i][start+1] == 'j')
                        {
                            sTmp += Waarden[i].Substring(j, 1).ToUpper();
                        }
                        else
                        {
                            sTmp += Waarden[i].Substring(j, 1);
                        }
                    }
                    // In the space pass each word is run again with '-' as separator, so
                    // "ijsselstein-noord" ends up as "IJsselstein-Noord". In that inner pass "'t"
                    // is a listed particle and stays lowercase.
                    if (separator == ' ')
                        Waarden[i] = CapitalizeAll(sTmp, '-');
                    else
                        Waarden[i] = sTmp;
                }
            }
            string sWaarde= "";
            for (int i = 0; i < Waarden.Length; i++)
                sWaarde += Waarden[i] + separator;
            // TrimEnd removes the separator appended after the last word. It also removes
            // separators left by trailing empty words.
            return sWaarde.TrimEnd(separator);
        }

        /// <summary>
        /// Maakt een woord met behulp van deze routine met een hoofdletter en dus niet compleet in hoofdletters.
        /// Geeft als resultaat het woord met als eerste letter een hoofdletter.
        /// </summary>
        /// <param name="Value">Het woord</param>
        /// <returns></returns>
// ReSharper disable once InconsistentNaming
        public static string CapitalizeFirst(string Value)
        {
            // De eerste letter mag geen spatie zijn.
            var sbResult = new StringBuilder();

            // bepaal positie eerste niet witte letter
            int iPos = 0;
            while(iPos < Value.Length && char.IsWhiteSpace(Value[iPos])) iPos++;
            // Empty or all-whitespace input is returned unchanged. Unlike CapitalizeAll, the other
            // characters keep their original case.
            if (iPos >= Value.Length) return Value;
            // For a leading "'t-" or "'t ", the capital goes to index 3 or to the first
            // non-whitespace character after it.
            if (Value[iPos]== 39 && (Value[iPos+2] == 45  // gaat om de t in 't-
                    || char.IsWhiteSpace(Value[iPos + 2])))  // gaat om 't gevolgd door een spatie
                    iPos = 3;  
            while(char.IsWhiteSpace(Value[iPos]))
                iPos++;

            for (int i = 0; i < Value.Length; i++)
            {
                if (i == iPos)
                {
                    sbResult.Append(char.ToUpper(Value[i]));
                }
                else
                {
                    // An initial "ij" or "Ij" also gets its 'j' uppercased, so "ijmuiden" becomes
                    // "IJmuiden".
                    if (i == iPos+1)
                        if (Value[iPos] == 'i' || Value[iPos] == 'I')
                            if (Value[iPos + 1] == 'j')
                            {
                                sbResult.Append(char.ToUpper(Value[i]));
                                continue;
                            }
                    sbResult.Append(Value[i]);
                }
            }
            return sbResult.ToString();
        }

        public static int GetWeekOfYear(DateTime date)
        {


            cal = ci.Calendar;

            // Moves Monday to Wednesday forward 3 days to the Thursday to Saturday of the same
            // Monday-based week. Every day of a week is therefore numbered from a day at or after
            // its Thursday. For example, a Monday is numbered as its Thursday.
            if (date.DayOfWeek == DayOfWeek.Monday || date.DayOfWeek == DayOfWeek.Tuesday || date.DayOfWeek == DayOfWeek.Wednesday)
                date = date.AddDays(3);
            

            return cal.GetWeekOfYear(date, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
        }

        /// <summary>
        /// Static initializers run in textual order, so ci is set before any call. cal is
        /// reassigned from ci on every call to GetWeekOfYear.
        /// </summary>
        private static CultureInfo ci = new System.Globalization.CultureInfo("nl-NL");
        private static Calendar cal = null;
         #endregion
    }
}
