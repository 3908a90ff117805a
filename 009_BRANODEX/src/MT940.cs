using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;

namespace BRANODEX
{
    public class MT940
    {
        /**
       * Reader for MT940 files.
       */

        public MT940.Reader lezer;
        public string FileName
        {
            set
            {
                LineNumberReader reader = new LineNumberReader(new StreamReader(value));
                try
                {
                    // Any parse failure is wrapped as a single Exception, and the reader is then
                    // not closed because Close is skipped.
                    lezer = (new Reader.Parser()).parse(reader);
                }
                catch (Exception e)
                {
                    throw new Exception("File parse foutje", e);
                }
                reader.Close();
                reader.Dispose();
            }
        }
        // Constructor for MT940 read message which are stored in path.
        public MT940(String fileName) {
            this.FileName = fileName;
        }



        public class LineNumberReader : TextReader
        {
            private readonly TextReader reader;
            private int previous;

            private int line;

            public LineNumberReader(TextReader reader)
            {
                if (reader == null)
                {
                    throw new ArgumentNullException("reader");
                }
                this.reader = reader;
            }

            public int Line
            {
                get
                {
                    return line;
                }
            }

            public override int Peek()
            {
                return reader.Peek();
            }

            public override int Read()
            {

                int nextChar = reader.Read();
                // Counts a line at a lone "\r", at a lone "\n", or after a "\r\n" pair as one
                // break, by checking the previous character before the next one.
                if (previous == '\n' || (previous == '\r' && nextChar != '\n'))
                {
                    line++;
                }

                return previous = nextChar;
            }


            public override string ReadLine()
            {
                // Counts the line before reading it, so the count also goes up when end of input
                // returns null.
                line++;
                return base.ReadLine();
            }

          protected override void Dispose(bool disposing) {
            if (disposing) {
               reader.Dispose();
            }
         }
            
        }

        public class Reader : IDisposable
        {
            public List<Record> Records
            {
                get { return this._Records; }

                // Entries is rebuilt only when the Records list itself is replaced. The parser
                // reassigns Records once parsing is done, so Entries is built then.
                set
                {
                    this._Records = value;

                    this.Entries = new List<Entry>();

                    foreach (Record record in value)
                    {
                        this.Entries.AddRange(record.Entries);
                    }
                }
            }

            public List<Entry> Entries { get; set; }

            // The flag is set when Dispose method is called.
        private bool disposed = false;

        public void Dispose() {
            Dispose(true);
            // This object will be cleaned up by the Dispose method.
            // Therefore, you should call GC.SupressFinalize to
            // take this object off the finalization queue
            // and prevent finalization code for this object
            // from executing a second time.
            GC.SuppressFinalize(this);
        }


        // Dispose(bool disposing) executes in two distinct scenarios.
        // If disposing equals true, the method has been called directly
        // or indirectly by a user's code. Managed and unmanaged resources
        // can be disposed.
        // If disposing equals false, the method has been called by the
        // runtime from inside the finalizer and you should not reference
        // other objects. Only unmanaged resources can be disposed.
        protected virtual void Dispose(bool disposing) {
            // Check to see if Dispose has already been called.
            if (!this.disposed) {
                // If disposing equals true, dispose all managed
                // and unmanaged resources.
                if (disposing)
                {
                    // Dispose managed resources.
                    this._Records.Clear();
                    if (this.Entries != null)
                    {
                        this.Entries.Clear();
                    }
                }
                // Note disposing has been done.
                disposed = true;

            }
        }


            private List<Record> _Records = new List<Record>();

            public class Parser
            {
                public Reader parse(LineNumberReader reader)
                {
                    Reader result = new Reader();
                    List<string> recordLines = new List<string>();

                    for (string line = reader.ReadLine(); line != null; line = reader.ReadLine())
                    {
                        // A line consisting of exactly "-" ends a statement. Lines after the last
                        // "-" are never parsed and are silently ignored.
                        if ("-".Equals(line))
                        {

                            List<string> mergedRecordLines = mergeLines(recordLines);
                            result.Records.Add(this.parseRecord(mergedRecordLines));
                            recordLines = new List<string>();
                        }
                        else
                        {
                            recordLines.Add(line);
                        }
                    }

                    result.Records = result.Records;
                    return result;
                }

                /// <summary>
                /// Merges messages that should be part of the same record but are not.
                /// </summary>
                /// <param name="recordLines">The record lines.</param>
                /// <returns></returns>
                private List<string> mergeLines(List<string> recordLines)
                {
                    List<string> mergedLines = new List<string>();
                    string line = null;
                    bool inMessage = false;

                    foreach (var nextLine in recordLines)
                    {
                        if (inMessage)
                        {
                            // Lines that do not start with ':' are continuations and are joined
                            // with no separator. Lines before the first tag are passed through
                            // unchanged.
                            if (nextLine.StartsWith(":"))
                            {
                                mergedLines.Add(line);
                                line = "";
                            }
                            line += nextLine;
                        }
                        else
                        {
                            if (nextLine.StartsWith(":"))
                            {
                                inMessage = true;
                                line = nextLine;
                            }
                            else
                            {
                                mergedLines.Add(nextLine);
                            }
                        }
                    }
                    // The field still being built when input ends is added here, because it is
                    // only otherwise added when the next tag starts.
                    if (inMessage && line != null)
                    {
                        mergedLines.Add(line);
                    }
                    return mergedLines;
                }

                private Record parseRecord(List<string> recordLines)
                {
                    Record result = new Record();

                    Entry currentEntry = null;
                    try
                    {
                        foreach (string line in recordLines)
                        {

                            if (line.StartsWith(":61:"))
                            {
                                currentEntry = new Entry();

                                string str = line;
                                // Assumes the tag line is ":61:" followed by a six-digit YYMMDD
                                // value date; shorter input throws here and is rewrapped as a
                                // FormatException below.
                                str = str.Substring(4);    // Removing ":61:"
                                str = parseDateJJMMTT(currentEntry, str);

                                // The optional four-digit MMDD entry date is skipped without
                                // being parsed when present.
                                if (Char.IsDigit(str, 0))
                                    str = str.Substring(4);    // Skip MMDD
                                str = parseDebitCreditSign(currentEntry, str);
                                str = parseAmount(currentEntry, str);

                            }

                            // Each ":86:" line closes the pending ":61:" entry. A ":86:" with no
                            // preceding ":61:" still becomes an entry with default date and
                            // amount, and a ":61:" not followed by a ":86:" is dropped.
                            if (line.StartsWith(":86:"))
                            {
                                if (currentEntry == null)
                                {
                                    currentEntry = new Entry();
                                }

                                // The text after the tag is passed to setDataField, which also
                                // sets TransferorAccount.
                                currentEntry.DataField = line.Substring(4);

                                result.Entries.Add(currentEntry);
                                currentEntry = null;
                            }
                        }
                    }
                    catch (Exception e)
                    {
                        // Only the message is kept, so the original exception type and stack trace
                        // are lost.
                        throw new System.FormatException(e.Message);
                    }

                    return result;
                }

                private String parseAmount(Entry currentEntry, String line)
                {
                    // The amount runs up to the first 'N'. If there is no 'N', IndexOf returns -1
                    // and Substring throws. The comma decimal separator, such as in "123,45", is
                    // read with the invariant culture.
                    int pos = line.IndexOf('N');
                    var amount = line.Substring(0, pos);


                    currentEntry.Amount = Convert.ToDecimal(amount.Replace(',', '.'), CultureInfo.InvariantCulture);

                    return line.Substring(pos);
                }

                private String parseDebitCreditSign(Entry currentEntry, String str)
                {
                    if (str.StartsWith("D"))
                    {
                        currentEntry.DebitCredit = Entry.DebitCreditSign.DEBIT;
                        str = str.Substring(1);
                    }
                    else if (str.StartsWith("C"))
                    {
                        currentEntry.DebitCredit = Entry.DebitCreditSign.CREDIT;
                        str = str.Substring(1);
                    }
                    else if (str.StartsWith("RC"))
                    {
                        currentEntry.DebitCredit = Entry.DebitCreditSign.STORNO_CREDIT;
                        str = str.Substring(2);
                    }
                    else if (str.StartsWith("RD"))
                    {
                        currentEntry.DebitCredit = Entry.DebitCreditSign.STORNO_DEBIT;
                        str = str.Substring(2);
                    }
                    else
                    {
                        throw new InvalidOperationException("Debit credit type " + str + " not yet supported");
                    }

                    return str;
                }

                private String parseDateJJMMTT(Entry currentEntry, String str)
                {
                    int currYear = DateTime.Today.Year;
                    // The integer division happens before the cast, so Math.Floor has no effect;
                    // for 2024 this gives 2000.
                    int century = (int)Math.Floor((double)(currYear / 100)) * 100;
                    int year = 0;
                    int month = 0;
                    int day = 0;


                    if (!int.TryParse(str.Substring(0, 2), out year))
                        throw (new FormatException("Invalid date (year)"));
                    if (!int.TryParse(str.Substring(2, 2), out month))
                        throw (new FormatException("Invalid date (month)"));
                    if (!int.TryParse(str.Substring(4, 2), out day))
                        throw (new FormatException("Invalid date (day)"));

                    // come back from stoneage ?
                    if (year < (currYear - 50) % 100)
                    {
                        year += century;
                    }
                    else
                    {
                        year += century - 100;
                    }

                    // Values that parse but are out of range, such as month 13, throw
                    // ArgumentOutOfRangeException here rather than FormatException.
                    DateTime result = new DateTime(year, month, day);

                    currentEntry.CurrencyDate = result;

                    return str.Substring(6);
                }

            }

        }
        public class Record
        {
            public List<Entry> Entries = new List<Entry>();
        }

        public class Entry
        {
            public enum DebitCreditSign
            {
                CREDIT = 0,
                DEBIT = 1,
                STORNO_DEBIT = 2,
                STORNO_CREDIT = 3
            }

            string _DataField = "";
            public DateTime CurrencyDate { get; set; }
            public DebitCreditSign DebitCredit { get; set; }
            public decimal Amount { get; set; }
            public string TransferorAccount { get; private set; }
            public string DataField { get { return _DataField; } set { this.setDataField(value); } }

            public void setDataField(string dataField)
            {
                // The "GIRO" prefix is followed by a fixed nine-character account field. Text
                // shorter than that throws ArgumentOutOfRangeException.
                if (dataField.ToUpper().StartsWith("GIRO"))
                {
                    dataField = dataField.Substring(4);
                    this.TransferorAccount = dataField.Substring(0, 9).Trim();
                    dataField = dataField.Substring(9);
                }
                else
                {
                    if (dataField.Length >= 13 && Char.IsDigit(dataField, 0))
                    {
                        this.TransferorAccount = dataField.Substring(0, 13).Trim();

                        if (this.TransferorAccount.Split(new Char[] {'.'}).Length != 4)
                        {
                            this.TransferorAccount = "";
                        }
                        else
                        {
                            dataField = dataField.Substring(13);
                        }
                    }
                }

                this._DataField = dataField;
            }

            public override string ToString()
            {
                // A DebitCredit of CREDIT is shown as "From"; every other value
                // is shown as "To". Amount is formatted as currency in the current culture.
                return String.Format("At {0,-10:dd-MM-yyyy}, {1,-10} {2,15:C2} {3,-4}: {4,13} For: {5}", this.CurrencyDate, this.DebitCredit, this.Amount, this.DebitCredit == DebitCreditSign.CREDIT ? "From" : "To", this.TransferorAccount, this.DataField);
            }
        }
    }


}
