using System.Data;

namespace BB_Library
{
    /// <summary>
    /// Report data of a leadsheet: its balance lines with the notes, instructions, documents and remarks linked to it.
    /// </summary>
    public class LeadsheetData : DataSet
    {
        public LeadsheetData()
        {
            DataSetName = "LeadsheetData";
            Tables.Add(Balance);
            Tables.Add(Aantekeningen);
            Tables.Add(Instructies);
            Tables.Add(Documenten);
            Tables.Add(Opmerking);
        }

        public DataTable Balance { get; } = new DataTable("Balance");
        public DataTable Aantekeningen { get; } = new DataTable("Aantekeningen");
        public DataTable Instructies { get; } = new DataTable("Instructies");
        public DataTable Documenten { get; } = new DataTable("Documenten");
        public DataTable Opmerking { get; } = new DataTable("Opmerking");
    }
}
