/*
 * Fills a financial-data-format table and answers FDF-settings lookups per connector type.
 * AddFdfWebservices walks the connector enum and, for each distinct value, writes one row built
 * from GetFdfSettings. AddFinancialAuditFileFormat adds the fixed audit-file row with id -1.
 * GetFdfSettings delegates each known connector to its own factory or connector class. Unlisted
 * types fall back to a default built from the enum's description text.
 */
using System;
using System.Linq;
using System.Data;
using BRANODEX.Connect.SnelStart.AppLogic;

namespace BRANODEX.Connect.AppLogic
{
    public class GetSettingsService
    {
        //Laadt alle webservice FDF settings in een FDF datatabl;
        public static void AddFdfWebservices(System.Data.DataTable formats)
        {
            //alle api's
            // Several names share one id, so each id is added once; the audit file row (-1) comes from
            // AddFinancialAuditFileFormat.
            foreach (var c in ((PmConnectors[])Enum.GetValues(typeof(PmConnectors))).Where(c => c != PmConnectors.Undefined && c != PmConnectors.XMLAuditFile).Distinct())
            {
                // Every enum value except the two filtered out gets a row. Types with no case in
                // GetFdfSettings still get one, filled from the description-based default.
                var fdf = GetFdfSettings(c);
                // Rows.Add with an object array fills columns by position. These 27 values must
                // match the table's column order and count, and too many values makes DataTable
                // throw an ArgumentException. The first value is the enum's integer, not
                // fdf.FDFID.
                formats.Rows.Add(new object[]
                {
                    (int)c, fdf.Format, fdf.FDFName, fdf.InLine, fdf.Version, fdf.Macro, fdf.Remark,
                    fdf.JournalCodeFormat,fdf.DescriptionFormat, 
                    fdf.AmountDebitFormat, fdf.AmountCreditFormat, fdf.PeriodFormat,
                    fdf.RBEFormat,fdf.PriorityFormat,fdf.RemarkFormat,
                    fdf.CodeFormat,fdf.RecatFormat,fdf.VisitedFormat,
                    fdf.GlobalTag,fdf.RowTag,fdf.LinkCharacter,
                    fdf.SkipLineFormat,fdf.YearFormat, fdf.HeaderLines,
                    fdf.NegativeCredit,fdf.DecimalPoint,fdf.NumberOfSheets
                });
            }
        }

        //Adds the hardcoded defined FDF that cannot be stored in an XML file.
        public static void AddFinancialAuditFileFormat(System.Data.DataTable formats)
        {
            // Columns are set by name here, so the table must have FDFID, FDFName and Remark
            // columns or the indexer throws. Columns not set keep their default values.
            var formatRow = formats.NewRow();
            // The id -1 keeps this row apart from the connector rows, which use the enum's integer
            // values.
            formatRow["FDFID"] = -1;
            formatRow["FDFName"] = "XML Auditfile Financieel";
            formatRow["Remark"] =
                "Uitgangspunt is dat TordeLix alle versies van de XML Auditfile Financieel (XAF) ondersteunt. Bij wijzigingen in de importdefinities van de XAF kan het zijn dat er een nieuwe versie van TordeLix nodig is.";

            // Only this one call adds the audit row, so calling the method twice adds a duplicate
            // -1 row.
            formats.Rows.Add(formatRow);
        }

        //Haalt de FDF settings op voor connector.
        public static CurrentFDF GetFdfSettings(PmConnectors connector)
        {
            //default FDF settings als de connector geen FDF behoefte heeft
            var currentFdf = new CurrentFDF
            {
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(connector), DescriptionType.ShortDescription),
                Format = (int)eFDFFormat.dontCare,
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(connector), DescriptionType.LongDescription),
                FDFID = (int)connector
            };

            // Each known connector returns its own settings object, so the default built above is
            // returned only from the default branch.
            switch(connector)
            {
                case PmConnectors.Multivers:
                    return Multivers.MultiversConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Visma:
                    return Visma.VismaConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Asperion:
                    return Asperion.AsperionConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Imuis:
                    return IMuisOnline.IMuisOnlineConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Yuki:
                    return Yuki.YukiConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.EBoekhouden:
                    return EBoekhouden.EBoekhoudenConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.SnelstartNederland:
                    return SnelStartOnline.SnelStartOnlineConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Minox:
                    return Minox.MinoxConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.ExactOnline:
                    return ExactOnline.ExactOnlineConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.King:
                    return King.AppLogic.KingConnector.getFDFSettings();
                case PmConnectors.Twinfield:
                    return Twinfield.TwinfieldConnectorFactory.GetFinancialDataFormat();
                case PmConnectors.Afas:
                    return Afas.AppLogic.AfasConnector.getFDFSettings();
                case PmConnectors.SnelstartWindows:
                    return SnelStartConnector.getFDFSettings();
                // For example, Undefined gets FDFID 0 only if its enum value is 0, with its name
                // and macro taken from the short and long parts of its description and Format set
                // to dontCare.
                default:
                    return currentFdf;
            }
        }
    }
}
