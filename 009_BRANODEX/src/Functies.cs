/*
 * Helpers that turn dates into year and week numbers by querying the DatumTabel13 range table,
 * format dates as query literals, shorten and wrap strings, and parse amounts whose separators
 * depend on the current culture, together with a typed DataTable of mail rows. The database does
 * not accept one fixed date-literal format, so the year and week lookups try day-first and
 * month-first literals in turn. They check each answer against the value .NET computes for the
 * same date, and fall back to that value when the final lookup throws. EMailTable creates
 * EMailItem rows through DataTable's row-builder overrides and raises EMailItemChanged after every
 * row change.
 */
using BRANODEX.Configuration;
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;

namespace BRANODEX
   {
      /// <summary>
      /// Summary description for Functies.
      /// </summary>

         public class Functies
         {
            /// <summary>
            /// Builds a date literal without zero padding in the order reported by SGetDatumSyntax.
            /// For 5 March 2021 that is "3-5-2021" when the syntax is "MM-DD-YYYY" and "5-3-2021"
            /// otherwise. Each call opens a new DataBase through the parameterless overload.
            /// </summary>
            public string sGetQueryDatumString(DateTime dDate)
             {
                if (SGetDatumSyntax() == "MM-DD-YYYY")
                   return dDate.Month.ToString() + "-" + dDate.Day.ToString() + "-" + dDate.Year.ToString();
                else
                   return dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
             }

             /// <summary>
             /// Convenience overload that builds a DataBase from the configured ODBC connection
             /// string and delegates the test to the overload below.
             /// </summary>
             public string SGetDatumSyntax()
             {
                DataBase PMdbCloneConn = new DataBase(ConfigService.Current.OdbcConnectionString);
                return SGetDatumSyntax(PMdbCloneConn);
             }
             public string SGetDatumSyntax(DataBase PMdbCloneConn1)
             {
                //Databases hebben verschillende lees opmaak van datums. 
                //Sommige hebben dd-mm-yyyy, andere mm-dd-yyyy.
                //Deze functie geeft het formaat terug die gebruikt wordt op de database
                try
                   {
                      // 31-12-2010 is only a valid date when read day-first, because there is no
                      // month 31.
                      string sQuery = " SELECT * FROM DatumTabel13 WHERE (dbo.DatumTabel13.Van='31-12-2010')";
                      // A non-null reader counts as the day-first answer. A null reader, or an
                      // exception from the query, counts as month-first.
                      if (PMdbCloneConn1.GetReader(sQuery) != null)
                         return "DD-MM-YYYY";
                      else
                         return "MM-DD-YYYY";
                   }
                catch
                   {
                      return "MM-DD-YYYY";
                   }
                }
             /// <summary>
             /// Returns the Jaar value of the DatumTabel13 row whose Van..TM range contains dDate.
             /// It tries several literal formats: first dDate.ToString() in the current culture,
             /// then day-first, then month-first. It then checks the answer against the calendar
             /// year, and returns dDate.Year if the final zero-result lookup throws.
             /// </summary>
             public int GetJaarNumber(DataBase PMdbCloneConn1, DateTime dDate)
                {
                // Calendar year of the date, used below as the reference for judging whether the
                // database answer can be right.
                int iJaar = dDate.Year;
                Int32 iReturn;
                try
                   {
                   // The first attempt puts dDate.ToString() into the filter, so the literal
                   // follows the current culture, time part included.
                   iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + dDate.ToString() + "' AND TM>='" + dDate.ToString() + "'", 0));
                   // A zero result is treated as "no row matched" and triggers a day-first retry
                   // without the time part.
                   if (iReturn == 0)
                      {
                      string sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                catch // gebruiker kan omwille van regionaal settings toch niet uit de voeten met die query 
                   {

                   // If the culture-formatted query throws, a day-first literal is tried, and if
                   // that also throws, a month-first literal.
                   try
                      {
                      //De Syntax bij het zoeken in de database hangt af van de regionale instellingen van de database.
                      //Regionaal: NL - dan is de syntax: dd-mm-yyyy
                      //Regionaal: US - dan is de syntax: mm-dd-yyyy
                      //Onderstaande codetheorie heeft te maken met het vastleggen van het juiste format.
                      String sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   catch
                      {
                         String sDatum = dDate.Month.ToString() + "-" + dDate.Day.ToString() + "-" + dDate.Year.ToString();
                         iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                // A result more than one year away from the date's own year, or no match, triggers
                // a month-first retry, and that second answer is kept.
                if (iReturn - iJaar > 1 | iJaar - iReturn > 1) // dan is de syntax binnen de SQL querystrings verkeerd
                   {
                   //Magelijk is het juiste nummer 
                   //Probeer de syntax om te wisselen
                   String sDatum = dDate.Month.ToString() + "-" + dDate.Day.ToString() + "-" + dDate.Year.ToString();
                   // Unlike the other lookups, an exception from this retry is not caught and
                   // reaches the caller.
                   iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                   }
                // Last chance when every earlier attempt produced 0: one more day-first lookup,
                // and if that throws, the calendar year is returned instead.
                try
                   {
                   if (iReturn == 0)
                      {
                      string sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Jaar", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                catch
                   {
               iReturn = dDate.Year;
                   }
                return iReturn;
                }
             /// <summary>
             /// Same strategy as GetJaarNumber, but for the Week column. The reference value is the
             /// .NET week of year, with weeks starting on Monday and week 1 being the first week
             /// with at least four days in the new year.
             /// </summary>
             public int GetWeekNumber(DataBase PMdbCloneConn1, DateTime dDate)
                {
                // For example, 1 January 2021 (a Friday) gives week 53 here, because that week has
                // only three days in 2021.
                int iWeek = CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(dDate, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
                Int32 iReturn;

                try
                   {
                   // The first lookup again uses the culture-dependent dDate.ToString() literal; a
                   // 0 result retries with a day-first literal.
                   iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + dDate.ToString() + "' AND TM>='" + dDate.ToString() + "'", 0));
                   if (iReturn == 0)
                      {
                      string sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                catch // gebruiker kan omwille van regionaal settings toch niet uit de voeten met die query 
                   {

                   // Fallback chain when the first query throws: day-first literal, then
                   // month-first literal.
                   try
                      {
                      //De Syntax bij het zoeken in de database hangt af van de regionale instellingen van de database.
                      //Regionaal: NL - dan is de syntax: dd-mm-yyyy
                      //Regionaal: US - dan is de syntax: mm-dd-yyyy
                      //Onderstaande codetheorie heeft te maken met het vastleggen van het juiste format.

                      string sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));

                      }
                   catch
                      {
                         string sDatum = dDate.Month.ToString() + "-" + dDate.Day.ToString() + "-" + dDate.Year.ToString();
                         iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                // A database week that differs from the computed week by exactly 1 is kept as is.
                // Only a gap of 2 or more (including 0 against week 14, say) triggers the
                // month-first retry, whose exception is not caught here.
                if (iReturn != iWeek)
                   {
                   //Magelijk is hetr juiste nummer 
                   // Probeer de syntax om te wisselen
                   if (iReturn - iWeek > 1 | iWeek - iReturn > 1) // Dit voorkomt storingen. Gaat het buiten de proporties beneden of bloven dan betreft het sowiespo een verkeerde syntax
                      {
                      String sDatum = dDate.Month.ToString() + "-" + dDate.Day.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                try
                   {
                   // If every attempt still gives 0, one more day-first lookup is made, and if it
                   // throws, the computed week number is returned.
                   if (iReturn == 0)
                      {
                      string sDatum = dDate.Day.ToString() + "-" + dDate.Month.ToString() + "-" + dDate.Year.ToString();
                      iReturn = Convert.ToInt32(PMdbCloneConn1.GetValue("Week", "DatumTabel13", "Van<='" + sDatum + "' AND TM>='" + sDatum + "'", 0));
                      }
                   }
                catch
                   {
               iReturn = iWeek;
                   }
                return iReturn;
                }
             /// <summary>
             /// When sText is longer than the limit, Substring(0, iNumberOfChrs - 1) is returned. A
             /// 10-character text with limit 5 comes back as its first 4 characters, and text at or
             /// under the limit is returned unchanged. A null sText throws.
             /// </summary>
             public string LimitString(string sText, int iNumberOfChrs)
                {

                 if (sText.Length > iNumberOfChrs ) 
                    return sText.Substring(0, iNumberOfChrs - 1);
                 else
                    return sText;
                }

             /// <summary>
             /// Wraps text for a tooltip by collecting whole words into a line until that line
             /// passes 70 characters, then adding Environment.NewLine. Words are never broken, so a
             /// line ends with the word that crossed 70 plus a trailing space.
             /// </summary>
             public string SplitToolTip(string strOrig)
                {
                string strDelimiter = " ";
                string strToSplit = "", strOK = "";
                try
                   {
                      // Splits on the single character " ", so runs of spaces yield empty words,
                      // each of which still adds one delimiter.
                      string[] strWords = Functies.Split(strOrig, " ");
                      foreach (string strWord in strWords)
                         {
                         // Each word is appended with a trailing space, so the last line also ends
                         // in a space.
                         strToSplit = strToSplit + strWord + strDelimiter;
                         if (strToSplit.Length > 70)
                            {
                            strOK = strOK + strToSplit + System.Environment.NewLine;
                            strToSplit = "";
                            }
                         }
                   // A tail shorter than 8 characters is joined back onto the previous line by
                   // cutting the last two characters (the Windows "\r\n") off strOK. If strOK is
                   // still empty, for text that never passed 70 characters, Substring gets a
                   // negative length and throws, and the catch below returns the original text.
                   if (strToSplit.Length < 8) // gebeurt als er geen extra delimiter achter staat zoias veel bij het werkveld en na laatste woord
                      {
                      strOK = strOK.Substring(0, strOK.Length - 2);
                      }
                   return strOK + strToSplit;
                   }
                catch
                   {
                   // Any exception, including the short-tail case with no earlier line, returns
                   // the input unchanged.
                   return strOrig;
                   }
                }
            /// <summary>
            /// Only the first character of splitChar is used as separator. "ab" splits on 'a', and
            /// an empty splitChar throws IndexOutOfRangeException.
            /// </summary>
            public static string[] Split(string baseString, String splitChar)
               {
               char[] split = {splitChar.ToCharArray()[0]};

               return baseString.Split(split);
               }


            /// <summary>
            /// Parses an amount string to a double and returns -1 for empty or unparseable input,
            /// so a real value of -1 cannot be told apart from failure.
            /// </summary>
            public double iStripValue(string sValue)
               {
               if (sValue == "")
                  return -1;
                  
               string CurrentCulture = System.Globalization.CultureInfo.CurrentCulture.ToString();
               int iLen=0, iPosComma = 0;
               string sFraction = "";
               if (CurrentCulture == "nl-NL")
                  {
                  iLen = sValue.Length;
                  iPosComma = sValue.IndexOf(".");
                  if (iPosComma > 0 && (iLen - iPosComma) == 3)
                     {
                     string upper = sValue.Substring(0, iLen - 3);
                     sFraction = sValue.Substring(iPosComma + 1);
                     sValue = upper + "," + sFraction;
                     }
                  // Every '.' left over is taken as a thousands separator and removed. "1.234"
                  // becomes "1234", and "1.234.50" becomes "123450", because its first dot is not
                  // followed by exactly two characters.
                  sValue = sValue.Replace(".", "");
                  }
               else if (CurrentCulture == "en-US" | CurrentCulture == "en-EN")
                  {
                  iLen = sValue.Length;
                  // Mirror of the nl-NL case: a first ',' with exactly two characters after it
                  // becomes '.', and the remaining commas are dropped, so "1,234" becomes "1234".
                  iPosComma = sValue.IndexOf(",");
                  if (iPosComma > 0 && (iLen - iPosComma) == 3)
                     {
                     string upper = sValue.Substring(0, iLen - 3);
                     sFraction = sValue.Substring(iPosComma + 1);
                     sValue = upper + "." + sFraction;
                     }
                  sValue = sValue.Replace(",", "");
                  }
               string sMinCheck = "";
               // If the first character is not a digit or a minus sign, it is dropped. This removes
               // a leading "€" and keeps a leading minus sign.
               sMinCheck = sValue.Substring(0, 1);
               try
                  {
                  // Convert.ToInt32 on the single first character serves only as a digit test; the
                  // parsed value is not used.
                  int ia = Convert.ToInt32(sMinCheck);
                  }
               catch
                  {
                  if (sMinCheck != "-")
                     sValue = sValue.Substring(1);
                  }
               sValue = sValue.Replace("€", "");
               sValue = sValue.Trim();
               try
                  {
                  return Convert.ToDouble(sValue);
                  }
               catch
                  {
                  return -1;
                  }
               }
            }

         /// <summary>
         /// Typed DataTable whose rows are EMailItem objects. The constructor sets up the column
         /// schema, and the overrides make NewRow and the row builder produce EMailItem, so the
         /// casts in the indexer and in GetNewRow hold for rows created by this table.
         /// </summary>
         public class EMailTable : System.Data.DataTable
         {
            /// <summary>
            /// Raised after each row change the DataTable reports (add, change, delete, commit and
            /// others), carrying the DataRowAction and the typed row.
            /// </summary>
            public event EMailItemChangedDlgt EMailItemChanged;

            /// <summary>
            /// Column names must match the string keys used by the EMailItem properties, or their
            /// getters and setters throw.
            /// </summary>
            public EMailTable()
             {
               this.Columns.Add("EntryID", typeof(string));
               this.Columns.Add("Sender", typeof(string));
               this.Columns.Add("SenderName", typeof(string));
               this.Columns.Add("To", typeof(string));
               this.Columns.Add("Subject", typeof(string));
               this.Columns.Add("TimeStamp", typeof(DateTime));
               this.Columns.Add("Size", typeof(int));
               this.Columns.Add("Importance", typeof(MailPriority));
               this.Columns.Add("Categories", typeof(string));
               this.Columns.Add("FlagStatus", typeof(MailFlags));
               this.Columns.Add("Read", typeof(bool));
               this.Columns.Add("Sent", typeof(bool));
               this.Columns.Add("EMail", typeof(Microsoft.Office.Interop.Outlook.MailItem));
               this.Columns.Add("ReceivedTime", typeof(DateTime));
            }
            /// <summary>
            /// Read-only typed indexer: casts Rows[idx] to EMailItem, and an out-of-range idx
            /// throws.
            /// </summary>
            public EMailItem this[int idx]
             {
               get { return (EMailItem)this.Rows[idx]; }
             }
            public void Add(EMailItem row)
            {
               this.Rows.Add(row);
            }
            public void Remove(EMailItem row)
            {
               this.Rows.Remove(row);
            }
            /// <summary>
            /// Use this rather than new EMailItem(...): NewRow goes through NewRowFromBuilder,
            /// which returns an EMailItem with defaults already filled in.
            /// </summary>
            public EMailItem GetNewRow()
             {
               return (EMailItem)this.NewRow();
             }
             /// <summary>
             /// Lets DataTable know the row type is EMailItem, so the rows it creates are typed.
             /// </summary>
             protected override Type GetRowType()
             {
               return typeof(EMailItem);
             }
             protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
             {
                return new EMailItem(builder);
             }
             /// <summary>
             /// The base handler runs first, so the ordinary RowChanged event has fired before
             /// EMailItemChanged is raised.
             /// </summary>
             protected override void OnRowChanged(DataRowChangeEventArgs e)
             {
                base.OnRowChanged(e);
                EMailItemChangedEventArgs args =
                   new EMailItemChangedEventArgs(e.Action, (EMailItem)e.Row);
                this.OnEMailItemChanged(args);
             }
             protected virtual void OnEMailItemChanged(EMailItemChangedEventArgs args)
             {
                if (EMailItemChanged != null)
               EMailItemChanged(this, args);
             }
          }

      /// <summary>
      /// Payload of EMailItemChanged: the DataRowAction from the underlying row event and the
      /// affected row, both read-only once built.
      /// </summary>
      public class EMailItemChangedEventArgs
         {
         protected DataRowAction action;
         protected EMailItem row;

         public DataRowAction Action
            {
            get { return this.action; }
            }
         public EMailItem Row
            {
            get { return this.row; }
            }
         public EMailItemChangedEventArgs(DataRowAction action, EMailItem row)
            {
            this.action = action;
            this.row = row;
            }
         }

      /// <summary>
      /// Typed view over one EMailTable row. Each property reads and writes the column of the same
      /// name, except UnRead, which stores its inverse in the "Read" column.
      /// </summary>
      public class EMailItem : DataRow
         {
            public string EntryID
            {
               get { return (string)this["EntryID"]; }
               set { this["EntryID"] = value; }
            }

            public string Sender
            {
               // The string getters for Sender, SenderName, To, Subject and Categories return ""
               // instead of DBNull. TimeStamp, Size and the other typed getters cast directly and
               // throw on DBNull.
               get {
                  return ((string)(this["Sender"] != System.DBNull.Value ? this["Sender"] : ""));
                   }
               set { this["Sender"] = value; }
            }

            public string SenderName
            {
               get
                {
                    return ((string)(this["SenderName"] != System.DBNull.Value ? this["SenderName"] : ""));
                }
                set { this["SenderName"] = value; }
            }

            public string To
            {
               get {
                  return ((string)(this["To"] != System.DBNull.Value ? this["To"] : ""));
               }
               set { this["To"] = value; }
            }

            public string Subject
            {
               get
                {
                   return ((string)(this["Subject"] != System.DBNull.Value ? this["Subject"] : ""));
                }
                set { this["Subject"] = value; }
            }
            public DateTime TimeStamp
            {
               get { return (DateTime)this["TimeStamp"]; }
               set { this["TimeStamp"] = value; }
            }

            public int Size
            {
               get { return (int)this["Size"]; }
               set { this["Size"] = value; }
            }

            public MailPriority Importance
            {
               get { return (MailPriority)this["Importance"]; }
               set { this["Importance"] = value; }
            }

            public string Categories
            {
               get { return ((string)(this["Categories"] != System.DBNull.Value ? this["Categories"] : "")); }
               set { this["Categories"] = value; }
            }

            public MailFlags FlagStatus
            {
               get { return (MailFlags)this["FlagStatus"]; }
               set { this["FlagStatus"] = value; }
            }

            /// <summary>
            /// UnRead = true stores false in "Read", and the getter inverts it back.
            /// </summary>
            public bool UnRead
            {
               get { return !(bool)this["Read"]; }
               set { this["Read"] = !value; }
            }

            public bool Sent
            {
               get { return (bool)this["Sent"]; }
               set { this["Sent"] = value; }
            }

            public Microsoft.Office.Interop.Outlook.MailItem EMail
            {
               get { return (Microsoft.Office.Interop.Outlook.MailItem)this["EMail"]; }
               set { this["EMail"] = value; }
            }
            public DateTime ReceivedTime
            {
               get { return (DateTime)this["ReceivedTime"]; }
               set { this["ReceivedTime"] = value; }
            }

            /// <summary>
            /// Runs when EMailTable builds a row and fills every column except "To" with a default.
            /// "To" stays DBNull until set, and its getter reports it as "". UnRead = false leaves
            /// "Read" true.
            /// </summary>
            internal EMailItem(DataRowBuilder builder) : base(builder)
            {
               this.EntryID = String.Empty;
               this.Sender = String.Empty;
               this.SenderName = String.Empty;
               this.Subject = String.Empty;
               this.TimeStamp = DateTime.MinValue;
               this.Size = 0;
               this.Importance = MailPriority.Normal;
               this.Categories = String.Empty;
               this.FlagStatus = MailFlags.None;
               this.UnRead = false;
               this.Sent = false;
               this.EMail = null;
               this.ReceivedTime = DateTime.MinValue;
            }
         }
   }
