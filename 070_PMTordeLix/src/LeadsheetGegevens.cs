using System;
using System.Data;
using BB_Library;

namespace PM_TordeLix
{
	/// <summary>
	/// Fills the report data of a leadsheet: the balance lines of the accounts whose sub-code is linked to the
	/// leadsheet code, their remarks and the documents registered on the leadsheet.
	/// </summary>
	public static class LeadsheetGegevens
	{
		private const string BalansSql = @"
SELECT b.JournalCode, MAX(a.Description) AS Description, MAX(g.BridgeCode) AS BridgeCode, MAX(s.Description) AS BCDescription,
       SUM(CASE WHEN b.Priority = 0 THEN b.Amount * b.CurrencyValue ELSE 0 END) AS AmountVal,
       SUM(CASE WHEN b.Priority > 0 AND COALESCE(b.Recat, 'N') NOT IN ('Y', 'F') THEN b.Amount * b.CurrencyValue ELSE 0 END) AS Journaal,
       SUM(CASE WHEN b.Priority > 0 AND b.Recat = 'Y' THEN b.Amount * b.CurrencyValue ELSE 0 END) AS Herrub,
       SUM(CASE WHEN b.Priority > 0 AND b.Recat = 'F' THEN b.Amount * b.CurrencyValue ELSE 0 END) AS Fiscaal,
       MAX(CASE WHEN b.Priority = 0 THEN b.Remark END) AS Remark
FROM bb_balance b
INNER JOIN bb_accountscheme a ON a.CompanyID = b.CompanyID AND a.JournalCode = b.JournalCode AND a.LanguageID = ?
INNER JOIN bb_bridge g ON g.CompanyID = b.CompanyID AND g.JournalCode = b.JournalCode
LEFT JOIN bb_bridgescheme s ON s.BridgeCode = g.BridgeCode AND s.LanguageID = a.LanguageID
WHERE b.CompanyID = ? AND b.[Year] = ? AND b.Period = ? AND b.RBE = 'R'
AND g.BridgeCode IN (SELECT SubCode FROM bb_LeadsheetSubCodes WHERE LeadsheetCode = ?{0})
GROUP BY b.JournalCode
ORDER BY b.JournalCode";

		private const string DocumentenSql = @"
SELECT t.Naam, t.Ond AS Onderwerp, t.DatumImport
FROM bb_leadsheet_documents d INNER JOIN tblDocs t ON d.doc_id = t.Doc_id
WHERE d.CompanyID = ? AND d.[Year] = ? AND d.ReportingCode = ?
ORDER BY t.DatumImport";

		/// <summary>
		/// The last period of the year that holds real figures, or 0.
		/// </summary>
		public static int LaatstePeriode(string connectionString, int relatieId, int jaar)
		{
			DataTable max = OdbcQuery.Lees(connectionString, "SELECT MAX(Period) FROM bb_balance WHERE CompanyID = ? AND [Year] = ? AND RBE = 'R'", relatieId, jaar);
			return max.Rows.Count == 0 || max.Rows[0][0] == DBNull.Value ? 0 : Convert.ToInt32(max.Rows[0][0]);
		}

		/// <summary>
		/// Reads the lines from the database; the corrections (priority above 0) are summed per kind and the
		/// commercial saldo is the amount plus journal entries and reclassifications. Without a template every
		/// template that knows the leadsheet code counts.
		/// </summary>
		public static LeadsheetData Lees(string connectionString, int relatieId, int jaar, int periode, string leadsheetCode, string sjabloon, string taal)
		{
			DataTable regels = sjabloon == null
				? OdbcQuery.Lees(connectionString, string.Format(BalansSql, ""), taal, relatieId, jaar, periode, leadsheetCode)
				: OdbcQuery.Lees(connectionString, string.Format(BalansSql, " AND RubriekSjabloon = ?"), taal, relatieId, jaar, periode, leadsheetCode, sjabloon);
			regels.Columns.Add("Priority", typeof(int));
			regels.Columns.Add("Saldo", typeof(double));
			foreach (DataRow regel in regels.Rows)
			{
				regel["Priority"] = 0;
				regel["Saldo"] = Bedrag(regel, "AmountVal") + Bedrag(regel, "Journaal") + Bedrag(regel, "Herrub");
			}
			LeadsheetData data = Vul(regels);
			foreach (DataRow document in OdbcQuery.Lees(connectionString, DocumentenSql, relatieId, jaar, leadsheetCode).Rows)
				data.Documenten.Rows.Add(document["Naam"], document["Onderwerp"], document["DatumImport"]);
			return data;
		}

		/// <summary>
		/// Takes the account lines (priority 0) of a balance as the TordeLix window shows it, where the
		/// corrections are already folded into them.
		/// </summary>
		public static LeadsheetData Vul(DataTable balans)
		{
			var data = new LeadsheetData();
			foreach (string kolom in new[] { "JournalCode", "Description", "BridgeCode", "BCDescription", "Remark" })
				data.Balance.Columns.Add(kolom, typeof(string));
			foreach (string kolom in new[] { "AmountVal", "Journaal", "Herrub", "Fiscaal", "Saldo" })
				data.Balance.Columns.Add(kolom, typeof(double));
			data.Opmerking.Columns.Add("JournalCode", typeof(string));
			data.Opmerking.Columns.Add("Remark", typeof(string));
			data.Documenten.Columns.Add("Naam", typeof(string));
			data.Documenten.Columns.Add("Onderwerp", typeof(string));
			data.Documenten.Columns.Add("DatumImport", typeof(DateTime));

			foreach (DataRow regel in balans.Rows)
			{
				if (Convert.ToInt32(regel["Priority"] == DBNull.Value ? -1 : regel["Priority"]) != 0)
					continue;
				DataRow nieuw = data.Balance.NewRow();
				foreach (DataColumn kolom in data.Balance.Columns)
					nieuw[kolom] = regel[kolom.ColumnName];
				data.Balance.Rows.Add(nieuw);
				if (!string.IsNullOrWhiteSpace(regel["Remark"] as string))
					data.Opmerking.Rows.Add(regel["JournalCode"], regel["Remark"]);
			}
			return data;
		}

		private static double Bedrag(DataRow regel, string kolom)
		{
			return regel[kolom] == DBNull.Value ? 0 : Convert.ToDouble(regel[kolom]);
		}
	}
}
