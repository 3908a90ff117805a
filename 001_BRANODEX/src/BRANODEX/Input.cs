/*
 * Reads source data one record at a time from several formats: Excel workbooks through Office
 * interop, XML audit files loaded into a DataSet, XML row nodes, tags scanned byte by byte, plain
 * text lines, and Exact Online balance XML. A constructor fixes the format, and Initialize builds
 * that format's state: the workbook, the DataSet tables with renamed and computed columns and
 * per-account totals, the node list, or the open stream. Callers then repeatedly call the reader
 * method that fits the format. Most readers return null when the object was built for another
 * format, and they set eof when they run out. Progress goes to the optional delegate as (current,
 * total) pairs. Close releases the stream or the workbook.
 */
using Microsoft.Office.Interop.Excel;
using BRANODEX.Connect;
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Xml;
using DataTable = System.Data.DataTable;

namespace BRANODEX
{
  internal class Input
  {
    /// <summary>
    /// Readers set this to true when they run out of data, and Initialize resets it to false.
    /// </summary>
    public bool eof { get; private set; }
    /// <summary>
    /// These are the progress counters passed to the delegate, and their meaning depends on the
    /// format. For Excel, the total is the sum of used rows. For text, it is the file length and
    /// RowInFile counts characters read. For the audit file, it is the ledger account count. The
    /// 10000 is kept for XML and Exact Online.
    /// </summary>
    public int RowInFile, TotalRowsInFile = 10000;
    private readonly Miscelaneous misc = new Miscelaneous();
    private string sFileName = "";
    private eFDFFormat eFormat = eFDFFormat.Excel;
    private FileStream fileStream;
    private StreamReader streamReader;
    private XmlDocument xmlDocument;
    private readonly DataSet dsAuditFile = new DataSet();
    private readonly CurrentFDF currentFDF;

    private Application ExcelApplication { get; set; }

    private Workbook ExcelWorkbook { get; set; }

    private Worksheet ExcelWorksheet { get; set; }

    private Range ExcelRange { get; set; }

    /// <summary>
    /// currentSheet starts at -1 so the first ReadRow opens sheet 1. currentRow is the Excel row
    /// index, or the ledgerAccount index for the audit file.
    /// </summary>
    private int currentSheet = -1, currentRow = -1;
    /// <summary>
    /// lastColumn caps the columns read per Excel row. linesToSkip is the number of header rows
    /// skipped at the top of every sheet.
    /// </summary>
    private readonly int lastColumn = int.MaxValue, linesToSkip;
    private int currentTransRow = -1;
    /// <summary>
    /// The number of sheets to count and read. It stays -1 for the constructors that are not Excel.
    /// </summary>
    private readonly int totalSheets = -1;
    /// <summary>
    /// A cursor into nodeList shared by ReadNode and ReadLineExact. It starts at -1 so the first
    /// increment points at node 0.
    /// </summary>
    private int CurrentNode = -1;
    private XmlNodeList nodeList;
    /// <summary>
    /// Counts consecutive empty Excel rows so ReadRow can abandon a sheet's trailing blank area.
    /// </summary>
    private int emptyExcelRows;

    /// <summary>
    /// Tables taken from the audit DataSet. transactions holds the line rows under either schema
    /// and receives decimal debit and credit columns.
    /// </summary>
    private DataTable ledgerAccount;
    private DataTable journal;
    private DataTable transactionsHeader;
    private DataTable transactions;
    private DataTable relations;
    private DataTable posten;
    private DataTable OBlines;
    private DataTable header;

    private XmlDocument xmlDocGlAccounts;

    /// <summary>
    /// The progress callback. It is called through DynamicInvoke with two ints, so it must accept
    /// (current, total).
    /// </summary>
    private readonly System.Delegate _func;

    /// <summary>
    /// One non-zero Exact Online balance. The amount strings are formatted in en-US, and RgsCode is
    /// null when no RGS classification is found.
    /// </summary>
    public class ExactRecord
    {
      public string Code;
      public string Descripton;
      public string Debit;
      public string Credit;
      public string RgsCode;
    }

    // Create audit file maker.
    public Input(string sFilePath, eFDFFormat format, CurrentFDF currentFDF, System.Delegate func = null)
    {
      // A null func leaves _func null, and every progress call is then skipped.
      if (func != null) _func = func;

      // This must be set before Initialize, because the XML branch reads currentFDF.RowTag.
      this.currentFDF = currentFDF;

      Initialize(sFilePath, format);
    }

    // Create excel maker, with total number of excel files to be processed.
    public Input(string sFilePath, int sheets, System.Delegate func = null, int headerLines = 0, int lastColumn = int.MaxValue)
    {
      if (func != null) _func = func;

      // This must be set before Initialize, whose Excel branch sums used rows over sheets 1 to
      // totalSheets.
      totalSheets = sheets;
      Initialize(sFilePath, eFDFFormat.Excel);
      currentSheet = -1; // First run do not read first/next sheet
      // These are only used by ReadRow, so assigning them after Initialize is enough.
      this.lastColumn = lastColumn;
      linesToSkip = headerLines;
    }

    // Create Exact online maker.
    public Input(XmlDocument xmlDocBalance, XmlDocument xmlDocGlAccounts)
    {
      // Initialize is not called, so no file is opened and ReadLineExact is the reader that works
      // with this object.
      eFormat = eFDFFormat.ExactOnline;

      nodeList = xmlDocBalance.GetElementsByTagName("Balance");

      this.xmlDocGlAccounts = xmlDocGlAccounts;
    }

    /// <summary>
    /// Clears the Excel references, requires the file to exist (otherwise it throws
    /// FileNotFoundException), then prepares the state for eFormat. index counts the progress calls
    /// made during preparation.
    /// </summary>
    private void Initialize()
    {
      ExcelApplication = null;
      ExcelWorkbook = null;
      ExcelWorksheet = null;
      ExcelRange = null;
      int index = 0;

      if (!System.IO.File.Exists(sFileName))
      {
        throw new FileNotFoundException();
      }

      if (eFormat == eFDFFormat.Excel)
      {
        // Create the Excel Application object
        ExcelApplication = new Application();
        // Open the workbook to be used
        ExcelWorkbook = ExcelApplication.Workbooks.Open(sFileName, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing, Type.Missing);
        // After the loop, this holds the total used rows over all requested sheets.
        TotalRowsInFile = 0;
        for (int i = 1; i <= totalSheets; i++)
        {
          // Get the first worksheet
          ExcelWorksheet = (Worksheet)ExcelWorkbook.Sheets[i];
          ExcelRange = ExcelWorksheet.UsedRange; // Set the range to the entire worksheet
          TotalRowsInFile += ExcelRange.Rows.Count;
        }
      }
      else if (eFormat == eFDFFormat.AuditFile)
      {
        // Amounts are parsed with the invariant culture, so a '.' decimal separator is expected.
        IFormatProvider ciProvider = System.Globalization.CultureInfo.InvariantCulture;

        decimal balans = 0;

        try
        {
          // ReadXml infers a table per repeated element name. For nested elements it adds
          // parent_Id relation columns, such as transaction_Id, which the code below relies on.
          dsAuditFile.ReadXml(sFileName);
        }
        catch (XmlException ex)
        {
          // The rethrown exception keeps only the message, prefixed with a Dutch text.
          throw new XmlException("Ongeldige XML Auditfile Financieel: " + ex.Message);
        }

        header = dsAuditFile.Tables["header"];
        ledgerAccount = dsAuditFile.Tables["ledgerAccount"];
        transactions = dsAuditFile.Tables["line"];
        relations = dsAuditFile.Tables["customerSupplier"];
        posten = dsAuditFile.Tables["transaction"];

        // When there is no "line" table, the 3.2 layout with "trline" is assumed. Its column names
        // are renamed to the names that the shared code below uses.
        if (transactions == null)
        {
          ledgerAccount.Columns["accID"].ColumnName = "accountID";
          ledgerAccount.Columns["accDesc"].ColumnName = "accountDesc";
          ledgerAccount.Columns["accTp"].ColumnName = "accountType";

          if (relations != null)
          {
            relations.Columns["custSupName"].ColumnName = "companyName";
            // A type column is optional in relations, and later code checks for it before copying.
            if (relations.Columns.Contains("custSupTp"))
            {
              relations.Columns["custSupTp"].ColumnName = "type";
            }
          }

          // AuditFile for financial reporting version 3.2
          transactions = dsAuditFile.Tables["trline"];
          OBlines = dsAuditFile.Tables["obLine"];
          // This interim total only serves the first progress call.
          TotalRowsInFile = ledgerAccount.Rows.Count + transactions.Rows.Count; // To get some progress...

          if (_func != null)
            _func.DynamicInvoke(index++, TotalRowsInFile);

          // These renames let both schemas be read later through the same column names.
          transactions.Columns["accID"].ColumnName = "accountid";
          transactions.Columns["effDate"].ColumnName = "effectiveDate";
          transactions.Columns["desc"].ColumnName = "description";
          transactions.Columns.Add("creditAmount", typeof(decimal));
          transactions.Columns.Add("debitAmount", typeof(decimal));

          // Find largest transactionNumber
          if (OBlines != null)
          {
            // When opening balance lines exist, each becomes a synthetic transaction header plus
            // one line in a fixed opening journal. The ordinary loops below then convert and total
            // them like other lines.
            string startDate = "";
            journal = dsAuditFile.Tables["journal"];
            int OJournalId = 98765;

            // Creeer een 'openingsbalans' journal.
            DataRow jrRow = journal.NewRow();
            jrRow["jrnID"] = OJournalId;
            jrRow["desc"] = "openingsBalans";
            jrRow["jrnTp"] = "O";
            jrRow["journal_id"] = OJournalId;
            journal.Rows.Add(jrRow);

            // This is the same "transaction" table that posten refers to.
            transactionsHeader = dsAuditFile.Tables["transaction"];

            // The columns are added only when absent, because Add would throw on a duplicate name.
            if (!transactionsHeader.Columns.Contains("amnt"))
            {
              // Add for own use
              transactionsHeader.Columns.Add("amnt", typeof(decimal));
            }
            if (!transactionsHeader.Columns.Contains("amntTp"))
            {
              // Add for own use
              transactionsHeader.Columns.Add("amntTp", typeof(string));
            }
            if (!transactionsHeader.Columns.Contains("journal_Id"))
            {
              // Add for own use
              transactionsHeader.Columns.Add("journal_Id", typeof(string));
            }
            // max is raised to the largest existing transaction_Id, so the new ids cannot collide
            // with it.
            int max = 0;

            // Get the headerstartdatum from the audit file.
            if (header != null)
            {
              // When several header rows exist, the last row's startDate is kept.
              foreach (DataRow row in header.Rows)
              {
                startDate = (string)row["startDate"];
              }
            }

            // Get the largest transaction-id
            foreach (DataRow row in transactions.Rows)
            {
              if ((int)row["transaction_Id"] > max)
                max = (int)row["transaction_Id"];
            }

            // Creeer de nieuwe openingsbalansmutaties
            int transactionCounter = 98760000;
            // Each opening line takes the next id. For example, if the largest existing id is 57,
            // the first line gets transaction_Id 58 and nr 98760001, and the second gets 59 and
            // 98760002.
            foreach (DataRow row in OBlines.Rows)
            {
              max += 1;

              balans = 0;
              DataRow dr = transactionsHeader.NewRow();
              dr["nr"] = transactionCounter += 1;
              dr["transaction_Id"] = max;
              dr["periodNumber"] = 1;
              // Opening entries are dated at the audit period's start date and booked in period 1.
              dr["trDt"] = startDate;
              dr["amnt"] = row["amnt"];
              dr["amntTp"] = row["amntTp"];
              dr["journal_Id"] = OJournalId;
              transactionsHeader.Rows.Add(dr);
              DataRow dr2 = transactions.NewRow();
              // The line gets nr 1 within its transaction.
              dr2["nr"] = 1;
              dr2["effectiveDate"] = startDate;
              dr2["description"] = "openings balans";
              // Only amnt and amntTp are copied here. The loop that follows turns them into
              // creditAmount and debitAmount, and it runs after the lines are added so they are
              // included.
              dr2["amnt"] = row["amnt"];
              dr2["amntTp"] = row["amntTp"];
              dr2["accountid"] = row["accID"];
              dr2["transaction_Id"] = max;
              transactions.Rows.Add(dr2);
            }
          }

          // Eerst de basisvelden ivm auditfilebranding/versie
          foreach (DataRow dr in transactions.Rows)
          {
            balans = 0;
            string amntTp = misc.Null2String(dr["amntTp"], "");
            // A failed parse leaves balans at 0. For example, amnt "1234.50" with amntTp "C" gives
            // creditAmount 1234.50 and debitAmount 0.
            _ = Decimal.TryParse(dr["amnt"].ToString(), System.Globalization.NumberStyles.Float, ciProvider, out balans);
            // Any amntTp other than "C" or "D", including an empty one, leaves both amounts 0.
            switch (amntTp)
            {
              case "C":
                dr["creditAmount"] = balans;
                dr["debitAmount"] = 0;
                break;
              case "D":
                dr["debitAmount"] = balans;
                dr["creditAmount"] = 0;
                break;
              default:
                dr["creditAmount"] = 0;
                dr["debitAmount"] = 0;
                break;
            }
          }
        }
        // M2K Financiel
        else
        {
          // In this layout the inferred amount columns are text. They are renamed so that decimal
          // columns under the original names can be added.
          transactions.Columns["creditAmount"].ColumnName = "cBedrag";
          transactions.Columns["debitAmount"].ColumnName = "dBedrag";

          transactions.Columns.Add("creditAmount", typeof(Decimal));
          transactions.Columns.Add("debitAmount", typeof(Decimal));
          transactions.Columns.Add("amntTp", typeof(String));

          foreach (DataRow dr in transactions.Rows)
          {
            // A missing value (DBNull) is not a string, so it falls back to "0".
            _ = decimal.TryParse(dr["cBedrag"] as string ?? "0", System.Globalization.NumberStyles.Float, ciProvider, out decimal cBedrag);
            _ = decimal.TryParse(dr["dBedrag"] as string ?? "0", System.Globalization.NumberStyles.Float, ciProvider, out decimal dBedrag);
            dr["creditAmount"] = cBedrag;
            dr["debitAmount"] = dBedrag;
            // The side is derived from the credit amount. For example, cBedrag 0 with dBedrag 25
            // gives "D". Any non-zero credit gives "C", and the debit is then ignored when totals
            // are added.
            dr["amntTp"] = cBedrag == 0 ? "D" : "C";
          }
          // General to do`s
          TotalRowsInFile = ledgerAccount.Rows.Count + transactions.Rows.Count; // To get some progress...
          if (_func != null)
            _func.DynamicInvoke(index++, TotalRowsInFile);
        }

        // General to do`s
        try
        {
          // An Add that throws, for example on a column that already exists, ends this block
          // quietly, and any later Adds in it are skipped.
          ledgerAccount.Columns.Add("debit", typeof(decimal));
          ledgerAccount.Columns.Add("credit", typeof(decimal));
          transactions.Columns.Add("cs_type", typeof(String));
          transactions.Columns.Add("cs_naam", typeof(String));
          transactions.Columns.Add("cs_contact", typeof(String));
          transactions.Columns.Add("cs_website", typeof(String));
        }
        catch
        { }
        if (!ledgerAccount.Columns.Contains("leadReference"))
        {
          ledgerAccount.Columns.Add("leadReference", typeof(String));
        }

        // M2K rows without a transaction have no effectiveDate column. It is needed by the date
        // fill below.
        if (!transactions.Columns.Contains("effectiveDate"))
        {
          // Add for own use, needed with transactions without transactionid/journal for example M2K "R" rows
          transactions.Columns.Add("effectiveDate", typeof(String));
        }

        // Account ids are trimmed to match the trimmed ids in the Select calls below. The totals
        // start at 0 because the next loop casts them to decimal before adding.
        foreach (DataRow dr in ledgerAccount.Rows)
        {
          // The total passed here is recomputed as ledger rows plus lines.
          if (_func != null) _func.DynamicInvoke(index++, ledgerAccount.Rows.Count + transactions.Rows.Count);

          dr["accountID"] = misc.Null2String(dr["accountID"], "").Trim();
          dr["credit"] = 0;
          dr["debit"] = 0;
        }

        // For every line, this loop fills a missing date from its transaction header, adds the
        // amount to its ledger account's totals, and copies the relation details.
        foreach (DataRow dr in transactions.Rows)
        {
          if (_func != null) _func.DynamicInvoke(index++, TotalRowsInFile);

          // The line's transaction_Id is compared as quoted text against the header table.
          DataRow[] drsPosten = posten.Select("transaction_Id = '" + misc.Null2String(dr["transaction_Id"], "").Trim() + "'");

          // Rows without date - because no transaction_id/journal_id in M2K transaction record
          if (misc.Null2String(dr["effectiveDate"], "") == "" && drsPosten.Length > 0)
          {
            // A line without an effective date and without a matching transaction header keeps an empty date.
            dr["effectiveDate"] = misc.Null2String(drsPosten[0]["transactionDate"], "");
          }

          string accountId = misc.Null2String(dr["accountID"], "").Trim();
          if (accountId == "1000" || accountId == "1400")
          {
            Console.WriteLine("{0};{1};{2};{3}", accountId, (decimal)dr["creditAmount"], (decimal)dr["debitAmount"], dr["effectiveDate"]);
          }
          // Only the first ledger account with a matching id is updated.
          DataRow[] drs = ledgerAccount.Select("accountID = '" + misc.Null2String(dr["accountID"], "").Trim() + "'");
          balans = 0;
          // A line whose account id has no ledger account adds to no totals.
          if (drs.Length > 0)
          {
            // Lines marked "C" add to credit. Every other type, including "D" and empty, adds to
            // debit. For example, a "D" line of 100 on account 8000 raises that account's debit by
            // 100.
            if (misc.Null2String(dr["amntTp"], "") == "C")
            {
              balans = (decimal)dr["creditAmount"];
              drs[0]["credit"] = (decimal)drs[0]["credit"] + balans;
            }
            else
            {
              balans = (decimal)dr["debitAmount"];
              drs[0]["debit"] = (decimal)drs[0]["debit"] + balans;
            }
          }
          // Relaties op zoek...
          if (transactions.Columns.Contains("custSupID") && relations != null && relations.Columns.Contains("custSupID"))
          {
            // The lookup runs only when both tables have custSupID. The first matching relation
            // supplies the type, the name, a contact (falling back to email when there is no
            // contact column) and a website.
            DataRow[] drsSupport = null;
            drsSupport = relations.Select("custSupID = '" + misc.NullValue(dr["custSupID"]).ToString().Trim() + "'");
            if (drsSupport != null && drsSupport.Length > 0)
            {
              if (relations.Columns.Contains("type")) dr["cs_type"] = drsSupport[0]["type"];
              dr["cs_naam"] = drsSupport[0]["companyName"];
              if (relations.Columns.Contains("contact"))
              {
                dr["cs_contact"] = drsSupport[0]["contact"];
              }
              else
              {
                if (relations.Columns.Contains("email"))
                {
                  dr["cs_contact"] = drsSupport[0]["email"];
                }
              }
              if (relations.Columns.Contains("website"))
              {
                dr["cs_website"] = drsSupport[0]["website"];
              }
            }
          }
        }
        // currentRow -1 makes the first ReadAuditFileSaldiLine return row 0. The line cursor
        // starts at 0.
        currentRow = -1;
        currentTransRow = 0;
        // From here on, progress counts ledger accounts, which ReadAuditFileSaldiLine walks
        // through.
        TotalRowsInFile = ledgerAccount.Rows.Count;
      }
      else if ((eFormat == eFDFFormat.XMLNotInLine) || (eFormat == eFDFFormat.XML))
      {
        // The whole document is loaded at once, and the rows are its elements named by
        // currentFDF.RowTag.
        fileStream = new FileStream(sFileName, FileMode.Open, FileAccess.Read);
        xmlDocument = new XmlDocument();
        xmlDocument.Load(fileStream);
        nodeList = xmlDocument.GetElementsByTagName(currentFDF.RowTag);
      }
      else
      {
        // For text, progress compares characters read against the byte length of the file.
        fileStream = new FileStream(sFileName, FileMode.Open, FileAccess.Read);
        streamReader = new StreamReader(fileStream);
        TotalRowsInFile = (int)fileStream.Length;
      }
      // These resets apply to every format, and the delegate is told (0, 0).
      eof = false;
      RowInFile = 0;
      if (_func != null)
        _func.DynamicInvoke(0, 0);
    }

    /// <summary>
    /// Stores the path and format, then runs the preparation.
    /// </summary>
    private void Initialize(string sFilePath, eFDFFormat format)
    {
      sFileName = sFilePath;
      eFormat = format;

      Initialize();
    }

    /// <summary>
    /// Walks the Balance nodes and skips any whose last close value is zero. It returns the first
    /// non-zero one, or null once the nodes are used up, after which eof is set.
    /// </summary>
    public ExactRecord ReadLineExact()
    {
      string code = "";
      string descr = "";
      string debit = "";
      string credit = "";
      string rgsCode = "";
      decimal value = 0;

      while (true)
      {
        if ((nodeList == null) || eof || (eFormat != eFDFFormat.ExactOnline))
          return null;

        CurrentNode++;
        if (CurrentNode >= nodeList.Count)
        {
          eof = true;
          return null;
        }

        XmlNode currentNode = nodeList[CurrentNode];

        code = currentNode.Attributes.GetNamedItem("code").Value;
        rgsCode = GetRgsCodeExact(code);

        // en-US is used both to parse the close amounts and to format the returned strings.
        System.Globalization.CultureInfo ei = new System.Globalization.CultureInfo("en-US");

        foreach (XmlNode xmlnodeChild in currentNode.ChildNodes)
        {
          if (xmlnodeChild.Name.ToLower().Equals("description"))
            descr = xmlnodeChild.InnerText;
          else if (xmlnodeChild.Name.ToLower().Equals("years"))
          {
            foreach (XmlNode yearNode in xmlnodeChild)
            {
              if (yearNode.Name.ToLower().Equals("year"))
              {
                foreach (XmlNode balanceNode in yearNode.ChildNodes)
                {
                  if (balanceNode.Name.ToLower().Equals("close"))
                  {
                    value = (decimal)misc.Null2Double(balanceNode.InnerText, 0.0, ei);
                    // A negative close goes to Credit as its absolute value, and anything else
                    // goes to Debit. For example, "-250.5" gives Credit "250.5".
                    if (value < 0)
                    {
                      decimal d = Math.Abs(value);
                      credit = d.ToString(ei);
                    }
                    else
                      debit = value.ToString(ei);
                  }
                }
              }
            }
          }
        }

        // A zero balance loops on to the next node instead of returning a record.
        if (value != 0)
          break;
      }
      return new ExactRecord()
      {
        Code = code,
        Credit = credit,
        Debit = debit,
        Descripton = descr,
        RgsCode = rgsCode
      };
    }

    /// <summary>
    /// Finds the GLAccount with this code. Among its classification links whose scheme code
    /// contains "RGS", it keeps the code from the highest version. Because the comparison is &gt;=,
    /// a tie goes to the later link. For example, links for "RGS 3.3" and "RGS 3.5" yield the 3.5
    /// link's code.
    /// </summary>
    private string GetRgsCodeExact(string glAccountCode)
    {
      if (xmlDocGlAccounts == null || eFormat != eFDFFormat.ExactOnline)
        return null;

      // The account code is inserted into the XPath between single quotes.
      XmlNode node = xmlDocGlAccounts.SelectSingleNode($"eExact/GLAccounts/GLAccount[@code='{glAccountCode}']");
      if (node == null)
        return null;

      XmlNodeList linksNodes = node.SelectNodes("GLClassificationLinks/GLClassificationLink");

      string rgsCode = null;
      double highestVersion = 0.0;
      foreach (XmlNode rgsLinkNode in linksNodes)
      {
        XmlNode schemeNode = rgsLinkNode.SelectSingleNode("GLAccountScheme");

        if (schemeNode != null)
        {
          string schemeCode = schemeNode.Attributes?.GetNamedItem("code")?.Value;
          if (schemeCode != null && schemeCode.Contains("RGS"))
          {
            double version = GetRgsVersion(schemeCode);
            if (version >= highestVersion)
            {
              XmlNode rgsClassificationLinkNode = rgsLinkNode.SelectSingleNode("GLClassification");
              if (rgsClassificationLinkNode != null)
              {
                string rgsClassificationCode = rgsClassificationLinkNode.Attributes?.GetNamedItem("code")?.Value;
                if (rgsClassificationCode != null)
                {
                  rgsCode = rgsClassificationCode;
                  highestVersion = version;
                }
              }
            }
          }
        }
      }

      return rgsCode;
    }

    /// <summary>
    /// Takes the dotted number at the end of the scheme code and parses it in en-US. "RGS 3.5"
    /// gives 3.5. "RGS3" has no dot, so there is no match and the result is 0. "RGS 3.5.1" matches
    /// but does not parse as a number, so it also gives 0.
    /// </summary>
    private double GetRgsVersion(string value)
    {
      double result = 0.0d;

      System.Text.RegularExpressions.Regex regexp = new System.Text.RegularExpressions.Regex("[0-9]+(\\.[0-9]+)+$");
      System.Text.RegularExpressions.Match match = regexp.Match(value);

      double.TryParse(match.Value, System.Globalization.NumberStyles.Number,
        System.Globalization.CultureInfo.CreateSpecificCulture("en-US"), out result);

      return result;
    }

    /// <summary>
    /// Returns the next text line. At the end of the stream it returns an empty string and sets
    /// eof, so callers check eof rather than null.
    /// </summary>
    public string ReadLine()
    {
      if ((eFormat == eFDFFormat.XML) || (eFormat == eFDFFormat.AuditFile) || (eFormat == eFDFFormat.XMLNotInLine))
        return null;

      if (streamReader.EndOfStream)
      {
        eof = true;
        return string.Empty;
      }
      string sResult = streamReader.ReadLine();
      // Progress adds the line length, not counting the line break.
      RowInFile += sResult.Length;
      if (_func != null)
        _func.DynamicInvoke(RowInFile, TotalRowsInFile);

      return sResult;
    }

    /// <summary>
    /// Returns the ledger account rows in order, each carrying the debit and credit totals that
    /// Initialize added up. It returns null and sets eof after the last row.
    /// </summary>
    public DataRow ReadAuditFileSaldiLine()
    {
      if ((eFormat != eFDFFormat.AuditFile) || eof)
        return null;

      currentRow++;
      if (currentRow >= ledgerAccount.Rows.Count)
      {
        eof = true;
        return null;
      }
      RowInFile = currentRow;
      if (_func != null) _func.DynamicInvoke(RowInFile, TotalRowsInFile);

      return ledgerAccount.Rows[currentRow];
    }

    /// <summary>
    /// Uses its own cursor, independent of the saldi cursor. It returns null when the lines run
    /// out, without touching eof.
    /// </summary>
    public DataRow ReadAuditFileTransacties()
    {
      if (eFormat != eFDFFormat.AuditFile)
        return null;

      if (currentTransRow < transactions.Rows.Count)
        return transactions.Rows[currentTransRow++];

      return null;
    }

    /// <summary>
    /// Skips bytes up to '&lt;', then collects bytes up to '&gt;'. The opening '&lt;' and any CR or
    /// LF become spaces. For example, &lt;row a="1"&gt; yields " row a=\"1\"". Each byte is taken
    /// as one char.
    /// </summary>
    public string ReadTag()
    {
      if (eFormat != eFDFFormat.XMLNotInLine)
        return null;

      string sReadText = "";
      int j = 0;
      while ((ushort)j != 0x3C & j != -1)
      {
        j = fileStream.ReadByte();
      }
      while ((ushort)j != 0x3E & j != -1)
      {
        if (((ushort)j == 0x3C) || (j == 10) || (j == 13))
          sReadText = sReadText + " ";
        else
          sReadText = sReadText + ((char)j).ToString();
        j = fileStream.ReadByte();
      }
      // End of stream before a closing '>' marks eof, and the partial text is still returned.
      if (j == -1)
        eof = true;
      RowInFile += 1;
      if (_func != null)
        _func.DynamicInvoke(RowInFile, TotalRowsInFile);

      return sReadText;
    }

    /// <summary>
    /// Returns the next row node and sets eof after the last one.
    /// </summary>
    public XmlNode ReadNode()
    {
      if ((nodeList == null) || eof || ((eFormat != eFDFFormat.XML) && (eFormat != eFDFFormat.XMLNotInLine)))
        return null;

      CurrentNode++;
      if (CurrentNode >= nodeList.Count)
      {
        eof = true;
        return null;
      }
      RowInFile = CurrentNode;
      if (_func != null)
        _func.DynamicInvoke(CurrentNode, TotalRowsInFile);

      return nodeList[CurrentNode];
    }

    /// <summary>
    /// Returns one Excel row as a Hashtable keyed by column number as a string. It moves across
    /// sheets until totalSheets, or the workbook's sheet count, is passed.
    /// </summary>
    public Hashtable ReadRow()
    {
      if (eFormat != eFDFFormat.Excel)
        return null;

      Hashtable result;
      object[,] values;

      // The range spans from A1 to the used range's bottom-right, so array indexes equal sheet row
      // and column numbers. For example, a used range at C3 with 5 rows and 4 columns gives A1:F7.
      if (currentSheet < 1)
      {
        currentSheet = 1;
        ExcelWorksheet = ExcelWorkbook.Sheets[currentSheet];
        // The increment below turns this into linesToSkip + 1. For example, with 2 header lines
        // the first row read is row 3.
        currentRow = linesToSkip;
        Range xlRange = ExcelWorksheet.UsedRange;
        object ul = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Cells[1, 1];
        int intColumnMax = ((xlRange.Cells.Columns.Count + xlRange.Cells.Column) - 1);
        int intRowMax = ((xlRange.Cells.Rows.Count + xlRange.Cells.Row) - 1);
        Object br = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Cells[intRowMax, intColumnMax];

        ExcelRange = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Range[ul, br];
      }
      currentRow++;

      // Moves to the next sheet once the current one is exhausted; stops after the last requested
      // sheet or the workbook's last sheet.
      if (currentRow > ExcelRange.Rows.Count)
      {
        currentSheet++;
        if (currentSheet > totalSheets || currentSheet > ExcelWorkbook.Sheets.Count)
        {
          eof = true;
          return null;
        }
        // Get the first worksheet
        ExcelWorksheet = ExcelWorkbook.Sheets[currentSheet];
        // The increment has already happened on this path, so the first data row is set directly.
        currentRow = linesToSkip + 1;
        Range xlRange = ExcelWorksheet.UsedRange;
        object ul = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Cells[1, 1];
        int intColumnMax = ((xlRange.Cells.Columns.Count + xlRange.Cells.Column) - 1);
        int intRowMax = ((xlRange.Cells.Rows.Count + xlRange.Cells.Row) - 1);
        Object br = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Cells[intRowMax, intColumnMax];

        ExcelRange = (Microsoft.Office.Interop.Excel.Range)ExcelWorksheet.Range[ul, br];
      }

      result = new Hashtable();
      if (misc.isEmpty(ExcelRange))
        return result;

      // Value2 returns a 1-based two-dimensional array of the whole range.
      values = (object[,])ExcelRange.Cells.Value2;

      // Columns past lastColumn or past the range width are not read.
      for (int i = 1; i <= lastColumn && i <= values.GetUpperBound(1); i++)
      {
        if (values[currentRow, i] != null)
        {
          // Strings are kept as they are, and numbers become decimal text. Cells of other types
          // are left out, as are empty cells.
          if (values[currentRow, i] is string)
            result.Add(i.ToString(), values[currentRow, i] as string);
          else if (values[currentRow, i] is double)
            result.Add(i.ToString(), ((decimal)misc.Null2Double(values[currentRow, i], 0.0)).ToString());
          else if (values[currentRow, i] is int)
            result.Add(i.ToString(), misc.Null2Int(values[currentRow, i], 0).ToString());
        }
      }

      // Only consecutive empty rows count, because any filled row resets the counter.
      if (result.Keys.Count == 0)
        emptyExcelRows++;
      else
        emptyExcelRows = 0;

      // Skip the rest of the sheet after too many empty rows
      if (emptyExcelRows > 10)
        currentRow = ExcelRange.Rows.Count;

      RowInFile += 1;
      if (_func != null)
        _func.DynamicInvoke(RowInFile, TotalRowsInFile);

      return result;
    }
    /// <summary>
    /// Closing the reader also closes its stream. A bare stream is closed directly, and an Excel
    /// workbook is closed without saving.
    /// </summary>
    public void Close()
    {
      if (streamReader != null)
      {
        eof = true;
        fileStream = null;
        streamReader.Close();
        streamReader = null;
      }
      else if (fileStream != null)
      {
        eof = true;
        fileStream.Close();
        fileStream = null;
      }
      if (eFormat == eFDFFormat.Excel)
        ExcelWorkbook.Close(false, Type.Missing, Type.Missing);
    }
  }
}
