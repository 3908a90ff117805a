/*
 * Part of the Balansen window: it prints reports from the loaded balance table and runs the
 * window's startup. Each print path copies the rows of dtBalance that qualify into a fresh
 * CorrectiePostenDataTable and builds a Hashtable of header values. It passes both to
 * bbLin.ShowReportViewer while the window is dimmed, then disposes the table. The CanExecute
 * handlers enable or disable these commands from the contents of dtBalance. Balans_ContentRendered
 * does the startup in a fixed order: database connection and settings, schema upgrades, BBLib,
 * user and authorization, message texts, licence check, then lookup tables and combo boxes. It
 * replaces dtBalance with a new empty table, so the print commands only have data once that table
 * is filled again.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.ComponentModel;
using System.Runtime.CompilerServices;

using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;

using System.Globalization;
using System.Threading;

using BRANODEX;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Connect;
using BRANODEX.Connect.UI;
using BRANODEX.Controls;
using BRANODEX.Domain;
using BRANODEX.File.Registration;
using BRANODEX.Services;

using BB_Library;
using static BB_Library.NewDataSet;
using static BB_Library.PrintDataSet;
using BRANODEX.Connect.SnelStart.UI;

namespace PM_TordeLix
{
	/// <summary>
	/// Interaction logic for Window1.xaml
	/// </summary>
	public partial class Balansen : INotifyPropertyChanged
	{
        #region menu gebonden functies
        
        #region afdruk
        /// <summary>
        /// Enables fiscal-correction printing only when at least one balance row has a Priority
        /// above 0 and Recat 'F'. For example, a row with Priority 2 and Recat 'F' enables it,
        /// while rows with Recat 'Y' alone do not.
        /// </summary>
        private void CanPrintFiscaleCorrecties(object sender, CanExecuteRoutedEventArgs e)
        {
            if (dtBalance.Select("priority > 0 AND Recat = 'F'").Length > 0)
                e.CanExecute = true;
            else
                e.CanExecute = false;
        }

        /// <summary>
        /// Enabled as soon as dtBalance has any row at all. The filters in PrintMetZonderCorrecties
        /// run only at print time, so an enabled command can still produce a report with no rows.
        /// </summary>
        private void CanPrintZonderCorrecties(object sender, CanExecuteRoutedEventArgs e)
        {
            if (dtBalance.Rows.Count > 0)
                e.CanExecute = true;
            else
                e.CanExecute = false;
        }

        /// <summary>
        /// The balance and profit-and-loss commands both call the same PrintBalans_CanExecute check
        /// with no arguments.
        /// </summary>
        private void CanPrintBalansPosten(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = PrintBalans_CanExecute();
        }

        private void CanPrintVerliesEnWinstPosten(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = PrintBalans_CanExecute();
        }

        /// <summary>
        /// "Alles" prints every account together with its journal, reclassification and fiscal
        /// amounts.
        /// </summary>
        private void ExecutePrintAlles(object sender, ExecutedRoutedEventArgs e)
        {
            PrintMetZonderCorrecties(true);
        }

        /// <summary>
        /// The three correction commands differ only in the SoortPost passed. PrintCorrecties uses
        /// it to pick both the amount column and the Recat values that qualify.
        /// </summary>
        private void ExecutePrintJournaalposten(object sender, ExecutedRoutedEventArgs e)
        {
            PrintCorrecties(SoortPost.JournaalPost);
        }

        private void ExecutePrintHerrubriceringen(object sender, ExecutedRoutedEventArgs e)
        {
            PrintCorrecties(SoortPost.Herrubricering);
        }

        private void ExecutePrintFiscaleCorrecties(object sender, ExecutedRoutedEventArgs e)
        {
            PrintCorrecties(SoortPost.FiscaleCorrectie);
        }

        /// <summary>
        /// Prints the base balance: correction rows are skipped and the correction amounts are set
        /// to zero.
        /// </summary>
        private void ExecutePrintZonderCorrecties(object sender, ExecutedRoutedEventArgs e)
        {
            PrintMetZonderCorrecties(false);
        }
        private void ExecutePrintBalansPosten(object sender, ExecutedRoutedEventArgs e)
        {
            // 0 = alle, 1 = detail laag, 2 = subcode laag, 3 = bridge laag.
            PrintPosten("B", 0);
        }
        private void ExecutePrintBalansPostenSub(object sender, ExecutedRoutedEventArgs e)
        {
            // 0 = alle, 1 = detail laag, 2 = subcode laag, 3 = bridge laag.
            PrintPosten("B", 2);
        }
        private void ExecutePrintBalansPostenHoofd(object sender, ExecutedRoutedEventArgs e)
        {
            // 0 = alle, 1 = detail laag, 2 = subcode laag, 3 = bridge laag.
            PrintPosten("B", 3);
        }
        private void ExecutePrintBalansPostenDetail(object sender, ExecutedRoutedEventArgs e)
        {
            // 0 = alle, 1 = detail laag, 2 = subcode laag, 3 = bridge laag.
            PrintPosten("B", 1);
        }

        /// <summary>
        /// The profit-and-loss handlers pass the same four level codes as the balance handlers
        /// above, with "P" in place of "B".
        /// </summary>
        private void ExecutePrintVerliesEnWinstPosten(object sender, ExecutedRoutedEventArgs e)
        {
            PrintPosten("P", 0);
        }
        private void ExecutePrintVerliesEnWinstPostenSub(object sender, ExecutedRoutedEventArgs e)
        {
            PrintPosten("P", 2);
        }
        private void ExecutePrintVerliesEnWinstPostenHoofd(object sender, ExecutedRoutedEventArgs e)
        {
            PrintPosten("P", 3);
        }
        private void ExecutePrintVerliesEnWinstPostenDetail(object sender, ExecutedRoutedEventArgs e)
        {
            PrintPosten("P", 1);
        }

        /// <summary>
        /// Alle rekeningen uit de balans afdrukken, naar keuze met of zonder correcties.
        /// </summary>
        /// <param name="bMetCorrecties">true om ook de correcties af te drukken.</param>
        private void PrintMetZonderCorrecties(bool bMetCorrecties)
        {
            // The year and period come from the selected rows of their combo boxes. If either has
            // no selection, or no relation is selected in selRow, the method returns without
            // printing.
            DataRow rowJ = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow rowP = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            if ((selRow == null) || (rowJ == null) || (rowP == null)) return;

            selectiecriteria sel = new selectiecriteria();
            // These are direct unboxing casts, so RelatieID and Periode must be stored as int and
            // Jaar as double. A DBNull or any other type throws InvalidCastException.
            int ZoekRelatieid = (int)selRow["RelatieID"];
            string BedrijfsNaam = (string)selRow["Bedrijfsnaam"];
            string zoekCode = (string)selRow["ZoekCode"];
            double nJaar = (double)rowJ["Jaar"];
            int nPeriode = (int)rowP["Periode"];

            // A new typed table is built for each print and disposed once the viewer call has
            // returned.
            CorrectiePostenDataTable _dtCorrecties = new CorrectiePostenDataTable();
            CorrectiePostenRow _drCorrectie;

            foreach (DataRow dr in dtBalance.Rows)
            {
                // Rows without a JournalCode (DBNull, null or an empty string) are never printed.
                if ((dr["JournalCode"] == DBNull.Value) || (dr["JournalCode"] == null) || (dr["JournalCode"].ToString() == ""))
                    continue;

                if (!bMetCorrecties)
                {
                    // Without corrections, any row with a Priority above 0 is left out. A missing
                    // Priority counts as 0, so such a row is kept.
                    if (MC.Null2Int(dr["Priority"], 0) > 0)
                        continue;
                }
                // A row is skipped only when Saldo and all three correction amounts are zero;
                // AmountVal plays no part in this test. For example, Saldo 0, Journaal 0, Herrub
                // 150 and Fiscaal 0 keeps the row.
                if ((MC.Null2Double(dr["Saldo"], 0.0) == 0.0) && (MC.Null2Double(dr["Journaal"], 0.0) == 0.0) && (MC.Null2Double(dr["Herrub"], 0.0) == 0.0) && (MC.Null2Double(dr["Fiscaal"], 0.0) == 0.0))
                    continue;

                _drCorrectie = _dtCorrecties.NewCorrectiePostenRow();

                // With corrections, the three correction columns are copied. Without them, they
                // are forced to 0, so the report shows only AmountVal and Saldo.
                if (bMetCorrecties)
                {
                    _drCorrectie.Bedrag = MC.Null2Double(dr["AmountVal"], 0.0);
                    _drCorrectie.Saldo = MC.Null2Double(dr["Saldo"], 0.0);
                    _drCorrectie.JournaalBedrag = MC.Null2Double(dr["Journaal"], 0.0);
                    _drCorrectie.HerrubBedrag = MC.Null2Double(dr["Herrub"], 0.0);
                    _drCorrectie.FiscaalBedrag = MC.Null2Double(dr["Fiscaal"], 0.0);
                }
                else
                {
                    _drCorrectie.Bedrag = MC.Null2Double(dr["AmountVal"], 0.0);
                    _drCorrectie.Saldo = MC.Null2Double(dr["Saldo"], 0.0);
                    _drCorrectie.JournaalBedrag = 0;
                    _drCorrectie.HerrubBedrag = 0;
                    _drCorrectie.FiscaalBedrag = 0;
                }

                // Every text field falls back to an empty string when null. BCDescription is
                // mapped to SubDescription and BridgeCode to SubCode.
                _drCorrectie.JournalCode = MC.Null2String(dr["JournalCode"], "");
                _drCorrectie.Description = MC.Null2String(dr["Description"], "");
                _drCorrectie.SubDescription = MC.Null2String(dr["BCDescription"], "");
                _drCorrectie.SubCode = MC.Null2String(dr["BridgeCode"], "");
                _drCorrectie.Opmerking = MC.Null2String(dr["Remark"], "");
                _drCorrectie.LeadsheetCode = MC.Null2String(dr["LeadsheetCode"], "");
                _drCorrectie.Code = MC.Null2String(dr["Code"], "");
                _drCorrectie.JournalCode = MC.Null2String(dr["JournalCode"], "");

                _dtCorrecties.Rows.Add(_drCorrectie);
            }
            // AcceptChanges marks all added rows as unchanged before the table is handed to the
            // report viewer.
            _dtCorrecties.AcceptChanges();

            // These header values travel alongside the data. The title depends on the flag, Naam
            // comes from the header subtitle, and the period comes from the label text.
            // ParamLanguage is the UI culture name, for example "nl-NL".
            Hashtable ht = new Hashtable();
            ht.Add("Titel", bMetCorrecties ? "Alle rekeningen" : "Zonder wijzigingen");
            ht.Add("Naam", header.SubTitle);
            ht.Add("Periode", lblPeriode.Content.ToString());
            ht.Add("Zoekcode", zoekCode);
            ht.Add("Gebruiker", sGebruiker);
            ht.Add("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name);

            // We willen de scherm niet verbergen maar laten zien.
            Opacity = 0.80;

            // The filtered table and the parameters are passed together with the report name, the
            // dataset name, a caption and the relation id. Opacity is set back to 1.0 only after
            // this call returns.
            bbLin.ShowReportViewer(_dtCorrecties, ht, "PrintBalansMetZonderCorrecties", "PrintDataSet", "Overzicht saldibalans", ZoekRelatieid);

            // We willen de scherm niet verbergen maar laten zien.
            Opacity = 1.0;
            _dtCorrecties.Dispose();
        }

        private void PrintCorrecties(SoortPost soort)
        {
            // Uses the same selection guard as PrintMetZonderCorrecties: the method does nothing
            // unless a relation, a year and a period are all selected.
            DataRow rowJ = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow rowP = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            if ((selRow == null) || (rowJ == null) || (rowP == null)) return;

            selectiecriteria sel = new selectiecriteria();
            int ZoekRelatieid = (int)selRow["RelatieID"];
            string BedrijfsNaam = (string)selRow["Bedrijfsnaam"];
            string zoekCode = (string)selRow["ZoekCode"];
            double nJaar = (double)rowJ["Jaar"];
            int nPeriode = (int)rowP["Periode"];

            string strKolom;
            // Herrubricering reads Herrub and JournaalPost reads Journaal. Every other SoortPost
            // value, including FiscaleCorrectie, falls to the default and reads Fiscaal.
            switch (soort)
            {
                case SoortPost.Herrubricering:
                    strKolom = "Herrub";
                    break;
                case SoortPost.JournaalPost:
                    strKolom = "Journaal";
                    break;
                default:
                    strKolom = "Fiscaal";
                    break;
            }

            CorrectiePostenDataTable _dtCorrecties = new CorrectiePostenDataTable();
            CorrectiePostenRow _drCorrectie;

            foreach (DataRow dr in dtBalance.Rows)
            {
                if ((dr["JournalCode"] == DBNull.Value) || (dr["JournalCode"] == null) || (dr["JournalCode"].ToString() == ""))
                    continue;

                // Only correction rows qualify, meaning a Priority other than 0 (a missing one
                // counts as 0), and only when the chosen column holds a non-zero amount.
                if ((0 == MC.Null2Int(dr["Priority"], 0)) || (MC.Null2Double(dr[strKolom], 0.0) == 0.0))
                    continue;

                // Each clause is true, which means skip, unless both the Recat value and the kind
                // match. Herrubricering needs 'Y', FiscaleCorrectie needs 'F', and JournaalPost
                // accepts '0' or 'N'. Example: Recat 'N' with JournaalPost makes the fourth clause
                // false, so the row is kept; Recat 'F' with JournaalPost leaves all four true, so
                // it is skipped.
                if ((MC.Null2String(dr["Recat"], "") != "Y" || soort != SoortPost.Herrubricering) &&
                    (MC.Null2String(dr["Recat"], "") != "F" || soort != SoortPost.FiscaleCorrectie) &&
                    (MC.Null2String(dr["Recat"], "") != "0" || soort != SoortPost.JournaalPost) &&
                    (MC.Null2String(dr["Recat"], "") != "N" || soort != SoortPost.JournaalPost))
                    continue;

                _drCorrectie = _dtCorrecties.NewCorrectiePostenRow();
                // Bedrag holds only the amount of the chosen column. Saldo and the three separate
                // amount fields are not set on these rows.
                _drCorrectie.Bedrag = MC.Null2Double(dr[strKolom], 0.0);
                _drCorrectie.JournalCode = MC.Null2String(dr["JournalCode"], "");
                _drCorrectie.Description = MC.Null2String(dr["Description"], "");
                _drCorrectie.SubDescription = MC.Null2String(dr["BCDescription"], "");
                _drCorrectie.SubCode = MC.Null2String(dr["BridgeCode"], "");
                _drCorrectie.Opmerking = MC.Null2String(dr["Remark"], "");
                _drCorrectie.LeadsheetCode = MC.Null2String(dr["LeadsheetCode"], "");
                _drCorrectie.Code = MC.Null2String(dr["Code"], "");
                _drCorrectie.JournalCode = MC.Null2String(dr["JournalCode"], "");
                _dtCorrecties.Rows.Add(_drCorrectie);
            }

            // As in the other print path, rows are committed before the report runs, and the table
            // is disposed afterwards.
            _dtCorrecties.AcceptChanges();

            var ht = new Hashtable();
            // The title follows the same mapping as the column switch above, with fiscal
            // corrections as the fallback.
            ht.Add("Titel", soort == SoortPost.Herrubricering ? "Herrubriceringen" :
                             soort == SoortPost.JournaalPost ? "Journaalposten" : "Fiscale correcties");
            ht.Add("Naam", header.SubTitle);

            ht.Add("Periode", lblPeriode.Content.ToString());
            ht.Add("Zoekcode", zoekCode);
            ht.Add("Gebruiker", sGebruiker);
            ht.Add("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name);

            // We willen de scherm niet verbergen maar laten zien.
            Opacity = 0.80;

            // Uses a different report name and caption from the full-balance print, but the same
            // dataset name and relation id.
            bbLin.ShowReportViewer(_dtCorrecties, ht, "CorrectiePosten", "PrintDataSet", "Overzicht correctieposten", ZoekRelatieid);

            // We willen de scherm niet verbergen maar laten zien.
            Opacity = 1.0;
            _dtCorrecties.Dispose();
        }
        #endregion
        #endregion

        #region Balansen_Loaded, :Window
        /// <summary>
        /// at startup do following 
        /// </summary> 
        private void Balans_Loaded(object sender, RoutedEventArgs e)
        {
            // Loaded only initialises the helpers. The rest of the startup waits for
            // ContentRendered, which WPF raises after the window has first been drawn.
            HelperFunctions.Initialize(this);
        }
        /// <summary>
        /// when window is loaded and visible.
        /// </summary>
        private void Balans_ContentRendered(object sender, EventArgs e)
        {
            // Laatst gebruikte taal namelijk de huidige taal van het systeem ophalen uit de PC-General instellingen.
            var strTaalSetter = _taalSetter;
            // The "--" default means a machine with no stored language always differs from the
            // database value, so the database language gets written below.
            string strHuidigeTaal = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>(strTaalSetter, "--");
            // Registers this window as Application.Current.MainWindow before any dialogs are
            // shown.
            Application.Current.MainWindow = this;
            // The settings row is read straight away; a failure shows up in DB.ErrorCount rather
            // than as an exception.
            DB = new DataBase(ConfigService.Current.OdbcConnectionString);
            drSettings = DB.GetRecord("Select * from bb_settings");
            // There is exactly one retry: the user is asked to configure a database, then the
            // connection and the settings row are rebuilt from the new connection string.
            if (DB.ErrorCount > 0)
            {
                BRANODEX.CompositeControls.Show.Dialog.Question("Er is een probleem met de database connectie. Selecteer een database.", MessageBoxButton.OK, this);
                BRANODEX.CompositeControls.Show.Dialog.ConfigureerDatabase(this);
                DB = new DataBase(ConfigService.Current.OdbcConnectionString);
                drSettings = DB.GetRecord("Select * from bb_settings");
            }
            // als er nog steeds een fout op zit dan maar dichtgooien
            if (DB.ErrorCount > 0)
            {
                // Environment.Exit ends the process at once with exit code -1, so nothing after
                // this runs.
                BRANODEX.CompositeControls.Show.Dialog.Question("Er is een probleem met de database connectie. Neem contact op met uw systeembeheerder. TordeLix wordt nu afgesloten.", MessageBoxButton.OK, this);
                System.Environment.Exit(-1);
            }
            // new instellingen uit de database op halen
            string strDBTaal = drSettings["LanguageID"].ToString();

            // Gaat om een andere taal? Dan de instelling bijwerken.
            if (strHuidigeTaal != strDBTaal)
            {
                // The language stored in the database overrides the local setting for this
                // machine.
                BRANODEX.Configuration.ConfigService.Current.SetVariable<string>(strTaalSetter, strDBTaal);
            }
            // databaseversie ophalen, ontbreekt deze dan geldt 0.
            int iDbversion = MC.Null2Int(drSettings["db_Version"], 0);

            // Eventueel database bijwerken (dit alvorens laden events ook dat ze loaden)

            if (iDbversion < 20)
            {
                // Upgrades run in ascending order, and each one writes its version number at the
                // end. A database at version 19 runs both blocks, one at 20 runs only the second,
                // and one at 21 or higher runs neither. This step turns accounting period 12 into
                // 1 and widens Remark to varchar(MAX).
                DB.ExecSQL("update klanten set BoekhoudPeriode = 1 where BoekhoudPeriode = 12");
                DB.ExecSQL("ALTER TABLE bb_balance ALTER column Remark varchar( MAX )");
                DB.ExecSQL("update bb_settings set db_Version = 20");
            }

            if (iDbversion < 21)
            {
                // The table is created only when sys.objects does not already list it, so running
                // this again does nothing. Its primary key combines CompanyID and BridgeCode.
                DB.ExecSQL(@"
-- create table [bb_copybudgetrules]
IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[bb_copybudgetrules]') AND type in (N'U'))
BEGIN
    CREATE TABLE [dbo].[bb_copybudgetrules](
            [CompanyID] [int] NOT NULL,
            [BridgeCode] [nvarchar](20) NOT NULL,
            [Parent] [nvarchar](20) NULL,
            [Percentage] [float] NULL,
    CONSTRAINT [PK_copybudgetrules] PRIMARY KEY NONCLUSTERED
    (
            [CompanyID] ASC,
            [BridgeCode] ASC
    )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
    ) ON [PRIMARY]
END");
                // Each column is added only when INFORMATION_SCHEMA.COLUMNS does not yet list it
                // for that table.
                DB.ExecSQL(@"
-- Add column bb_fdf.RgsCodeFormat
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_fdf' AND COLUMN_NAME = 'RgsCodeFormat')
BEGIN
	ALTER TABLE bb_fdf ADD RgsCodeFormat [nvarchar](50) NULL
END");
                DB.ExecSQL(@"
-- Add column bb_accountscheme.RgsCode
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS
WHERE TABLE_NAME = 'bb_accountscheme' AND COLUMN_NAME = 'RgsCode')
BEGIN
    ALTER TABLE bb_accountscheme ADD RgsCode [nvarchar](50) NULL 
END");
                // The version is raised to 21 only after the three statements above have been
                // issued.
                DB.ExecSQL("update bb_settings set db_Version = 21");
            }

            // BBLib is created after the schema upgrades and shares the same DataBase instance;
            // the print methods send their reports through it.
            bbLin = new BBLib(this);
            bbLin.Database = DB;

            // gebruiker uit de algemene instellingen halen
            if (ConfigService.Current.UserSettings.IsAuthenticated())
            {
                // When the user is authenticated but named "Onbekend", the person id is reset to
                // -1. When the user is not authenticated, globalGebruiker keeps whatever value it
                // already had.
                globalGebruiker = ConfigService.Current.Credentials.PersoonId;
                sGebruiker = ConfigService.Current.Credentials.Gebruikersnaam;

                if (sGebruiker == "Onbekend")
                    globalGebruiker = -1;
            }

            // autorisatie services starten.
            AuthorizationService.CreateInstance(globalGebruiker);
            // AuthorizationService is set up for globalGebruiker first, and the beheerder flag is
            // then read from access to VERSION_BB_BR.
            beheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.VERSION_BB_BR);

            // Taal die nog wordt gebruikt voor een zijn niet  vertaalde gedeelten. zie ook elders (settings).
            language = MC.Null2String(drSettings["LanguageID"], "NL");

            //----------------------------------

            // vul de dialoogboxen alvorens te gaan laden zodat ze direct beschikbaar zijn.
            htTeksten.Clear();
            // Hashtable.Add throws ArgumentException on a key that is already present, which is
            // why the table is cleared before being refilled. The texts must be in place before
            // the licence check, because its handlers read them.
            htTeksten.Add(sMsgWantToSave, "De gegevens zijn gewijzigd. Wilt u ze opslaan?");
            htTeksten.Add(sMsgChangedByAnotherUser, "De gegevens zijn, terwijl u hiermee bezig was, gewijzigd door een andere gebruiker. Wilt u ze toch opslaan en de gegevens van de andere gebruiker overschrijven?");
            htTeksten.Add(sMsgFormatStillUsed, "Deze format wordt nog gebruikt. Format is niet verwijderd;");
            htTeksten.Add(sFDFInfoHeader, "FDF's");
            htTeksten.Add(sMsgBlock, "U staat op het punt deze periode te blokkeren. Hierna kunt u niet meer in deze periode voor deze klant wijzigingen aanbrengen. Alleen een beheerder kan dit ongedaan maken via de TordeLix beheer module." + Environment.NewLine + Environment.NewLine + "Wilt u doorgaan?");
            htTeksten.Add(sFDFInfoText,
                "De Financial Data Formats zijn importdefinities van van saldibalansen uit o.a. boekhoudpakketten. Zij beschrijven hoe de verschillende boekhoudpakketten hun bestanden samenstellen zodat TordeLix ze weer in kan lezen. Omdat er vele pakketten zijn en er steeds pakketten bijkomen heeft u hier de mogelijkheid zelf zo'n definitie samen te stellen zonder dat er specialisten ingeschakeld hoeven te worden.");
            htTeksten.Add(sBridgeInfoHeader, "Brugschema");
            htTeksten.Add(sBridgeInfoText,
                "Het brugschema dient om alle rekeningnummer uit de saldibalans van een klant om  te zetten naar de subcodering die op kantoor gebruikt wordt. Deze subcodering sluitweer aan op de subcodering in PM-Report. Hiermee wordt bewerkstelligt dat alle rapportages komende van dit accountantskantoor er eensluidend uitzien. Bij elke klant waarvan de saldibalans ingelezen gaat worden moet hun rekeningschema éénmalig aan deze brugstaat gekoppeld worden.");
            htTeksten.Add(sMiscInfoHeader, "Diversen");
            htTeksten.Add(sMiscInfoText,
                "Verschillende instellingen waardoor de gebruiker makkelijker met de applicatie om kan gaan.  Zo kunnen zowel de valuta als de talen per PC (of gebruiker) ingesteld worden. Al deze velden, behalve de PC taal en de PC valuta, worden in de database vastgelegd waardoor alle gebruikers altijd op dezelfde manier werken. In landen waar meerdere talen van toepassing zijn kunnen de de applicatie zo instellen dat alleen voor hun een bepaalde taal of valuta gebruikt wordt. Deze twee instellingen hebben verder geen invloed op de werking van TordeLix.");
            htTeksten.Add(sProgInfoHeader, "Voortgang");
            htTeksten.Add(sProgInfoText,
                "Met de voortgang kan men zien voor welke klant welke perioden al zijn ingelezen en welke perioden er nog moeten gebeuren. Er moet een jaar opgegeven worden en ook de perioden binnen dat jaar waarvan de voortgang gecontroleerd moet worden, het systeem laat dan alleen de gekozen perioden zien." + Environment.NewLine + Environment.NewLine + "LET OP: " + Environment.NewLine + "Deze voortgang heeft niets te maken met de module voortgang die in PM-Record zit. Deze voortgang geeft alleen maar een inzicht in de ingelezen cijfers per bedrijf en per periode.");
            htTeksten.Add(sBlokInfoHeader, "Periodes deblokkeren");
            htTeksten.Add(sBlokInfoText,
                "In TordeLix kunnen perioden bij bedrijven geblokkeerd worden. Soms is het nodig om die blokkering op te heffen omdat het per ongeluk gedaan was, of omdat er toch nog onvoorziene wijzigingen moeten plaatsvinden, e.d. middels dit tabblad kan een periode bij een bedrijf weer gedeblokkeerd worden. Hierna kunnen de gegevens in die periode voor dat bedrijf weer gewoon gemuteerd worden. ");
            htTeksten.Add(sLeadsheetInfoHeader, "Leadsheets");
            htTeksten.Add(sLeadsheetInfoText,
                "Hier kunnen de subcodes gekoppeld worden aan de leadsheetcodes.  Doormiddel van deze koppeling kunnen de leadsheets samengesteld worden. In de vorige versie werden de leadsheetcodes gekoppeld aan het rekeningschema van de klant, daardoor moest er bij bij ieder nieuw rekeningschema of nieuwe klant opnieuw een koppeling gelegd worden tussen de gebruikte rekeningen en de leadsheetcodes. Door ze nu te koppelen aan de subcodes in de  brugstaat is deze stap niet meer nodig en worden de leadsheetcodes automatisch gekoppeld op het moment dat de brugstaat wordt gekoppeld.");
            htTeksten.Add(sMsgEmptyName, "De naam van de Format moet gevuld zijn");
            htTeksten.Add(sMsgUniqueName, "Elk Financial Data Format moet een unieke naam hebben");
            htTeksten.Add(sMsgOneError, "Er is de volgende fout opgetreden:");
            htTeksten.Add(sMsgSubCodeStillUsed, "De volgende leadsheetcode wordt nog gebruikt. Deze is dus niet verwijderd. ");
            htTeksten.Add(sMsgMoreErrors, "Er zijn de volgende fouten opgetreden:");
            htTeksten.Add(sMsgDefinitieAccount, "De importdefinitie voor het rekeningnummer is leeg");
            htTeksten.Add(sMsgDefinitieDescription, "De importdefinitie voor de omschrijving is leeg");
            htTeksten.Add(sMsgDefinitieDebet, "De importdefinitie voor het debetbedrag is leeg");
            htTeksten.Add(sMsgDefinitieCredit, "De importdefinitie voor het creditbedrag is leeg");
            htTeksten.Add(sMsgSettingsNotFound, "Het programma om de instellingen aan te passen staat niet op uw computer geinstalleerd. Via de PM-UpdateManager kunt u het installeren.");
            htTeksten.Add(sMsg3Levels, "In deze versie zijn 3 niveaux van subcodes het maximum.");
            htTeksten.Add(sMsgBridgeCodeStillUsed, "Deze brugcode wordt nog gebruikt. De regel is NIET verwijderd!");
            htTeksten.Add(sMsgAccountExists, "Brugschemarekening bestaat al. Overschrijven?");
            htTeksten.Add(sMsgFileExists, "Bestand bestaat al. Overschrijven?");
            htTeksten.Add(sMsgBBNotFound, "TordeLix niet gevonden. Neem contact op met Voorbeeldsoft.");
            htTeksten.Add(sMsgFileNotExists, "Bestand bestaat niet. Import geannuleerd.");
            htTeksten.Add(sMsgFileSaved, "Bestand is opgeslagen.");
            htTeksten.Add(sMsgFileInvalid, "Bestand heeft een onbekende/verkeerde indeling. Import geannuleerd.");
            htTeksten.Add(sMsgFileImported, "Bestand is geïmporteerd.");

            // Licentie berichten
            htTeksten.Add(sMsgNoLicense, "U heeft geen licentie om TordeLix te mogen gebruiken. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseExpired, "Uw licentie om TordeLix te mogen gebruiken is verlopen. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            // {0} is filled with the number of days left before the licence expires.
            htTeksten.Add(sMsgLicenseAlmostExpired, "Uw licentie verloopt over {0} dagen. Neem contact op de helpdesk. om uw licentie te verlengen." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");

            htTeksten.Add(msgNoSettingsInstalled, "PM-Instellingen is niet geïnstalleerd");

            htTeksten.Add(sMsgLicenseInvalidKey, "De sleutel in het licentiebestand is ongeldig of de versie van het licentiebestand is niet goed. Haal een nieuw licentiebestand op. Als dit niet werkt neem dan contact op de helpdesk." +
                                                  Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseInvalidModule, "De module kan niet gevonden worden in het licentiebestand. Neem contact op de helpdesk." +
                                                     Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseNoFile, "Uw licentiebestand is niet gevonden. Haal het op vie de updatemanager. Heeft u nog geen kicentie neem dan contact op de" +
                                              " helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseDate, "Uw syteemdatum is teruggezet, daardoor kan de licentie niet gecontroleerd worden. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");

            // Four composite-format placeholders, each right-aligned in a field of 20 characters:
            // total, duplicates, failed and imported.
            htTeksten.Add(msgImportDone, "De import van de fdf's is klaar." + Environment.NewLine + Environment.NewLine +
                                          "{0,20} fdf's in het bestand," + Environment.NewLine +
                                          "{1,20} dubbele fdf's - niet gïmporteerd," + Environment.NewLine +
                                          "{2,20} foute fdf's en" + Environment.NewLine +
                                          "{3,20} fdf's succesvol geïmporteerd.");
            htTeksten.Add(msgExportDone, "De export van de fdf's is succesvol afgerond ({0} fdf's geëxporteerd).");
            //----------------------------------

            // taal setter voorbereiden   
            // This following line show the software language according to your system culture language.
            this.Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.Name);

            //----------------------------------
            #region Splash screen en licentiecontrole

            try
            {
                // Each of the four licence exceptions shows its own message and closes the window.
                // The return stops the rest of the startup from running on a closed window.
                _license = LicentieService.Current.GetLicentie(LicentieID.BB_PW);
            }
            catch (BRANODEX.Services.LicentieReader.LicenseInitializationException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information((string)htTeksten[sMsgLicenseNoFile], this);
                Close();
                return;
            }
            catch (BRANODEX.Services.LicentieReader.InvalidModuleException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information((string)htTeksten[sMsgLicenseInvalidModule], this);
                Close();
                return;
            }
            catch (BRANODEX.Services.LicentieReader.LicenseInvalidKeyException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information((string)htTeksten[sMsgLicenseInvalidKey], this);
                Close();
                return;
            }
            catch (BRANODEX.Services.LicentieReader.SystemDateException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information((string)htTeksten[sMsgLicenseDate], this);
                Close();
                return;
            }

            // A null licence gets the no-licence text, while an invalid licence shows the message
            // supplied by the licence itself.
            if (_license == null)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information((string)htTeksten[sMsgNoLicense], this);
                Close();
                return;
            }

            if (!_license.IsValid)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(_license.InformationMessage, this);
                Close();
                return;
            }

            // A warning is shown, but startup continues.
            if (_license.HasWarning)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(_license.InformationMessage, this);
            }
            #endregion

            // Clear all hashtable, data sets om het geheugen leeg te maken voordat het programma gestart wordt
            // Hash tables (logisch)
            htPLB.Clear();
            // The lookups are emptied before they are refilled from the bridge scheme, because
            // Hashtable.Add below throws on a BridgeCode that is already present.
            htBridgeDescr.Clear();
            htBridgeParent.Clear();
            htAccounts.Clear();
            htBridge.Clear();
            htLeadsheet.Clear();
            htSjabloon.Clear();

            // datasets (eerst alle resources free geven)
            dtPLB.Dispose();
            // Each data table is disposed and replaced with a new, empty instance; dtBalanceYears
            // becomes the typed multi-year table.
            dtCurrency.Dispose();
            dtBalance.Dispose(); ;
            dtBalanceYears.Dispose();
            dtBudget.Dispose();

            dtPLB = new DataTable();
            dtCurrency = new DataTable();
            dtBalance = new DataTable();
            dtBalanceYears = new MeerJarenBalansDataTable();
            dtBudget = new DataTable();

            // The format combo shows FDFName and uses FDFID as its value. The loaded formats are
            // kept in _formats as well.
            cmbFDF.DisplayMemberPath = "FDFName";
            cmbFDF.SelectedValuePath = "FDFID";
            this.cmbFDF.DataContext = _formats = LoadFinancialDataFormats();


            // ook de brugstaat define
            string strBrugsch;

            //Alvorens joins te behandelen even uitvullen doen
            strBrugsch = @"select distinct BridgeCode, PLB, Parent as ouder, Description FROM bb_bridgescheme WHERE LanguageID = '" + ConfigService.Current.GetVariable<string>(_taalSetter, "NL")?.Replace("'", "''") + "'";

            // The bridge scheme is read in the configured language, with "NL" when none is set.
            // Single quotes are doubled so that a quote in the value stays inside the SQL literal.
            DB.GetData(strBrugsch, dtPLB);

            foreach (DataRow dr in dtPLB.Rows)
            {
                // Three lookups are keyed by BridgeCode: PLB, description and parent, with the
                // parent empty when null. Because DISTINCT works on all four columns, a BridgeCode
                // that appears with two different descriptions yields two rows, and the second Add
                // throws.
                htPLB.Add(dr["BridgeCode"].ToString(), dr["PLB"].ToString());
                htBridgeDescr.Add(dr["BridgeCode"].ToString(), dr["Description"].ToString());
                htBridgeParent.Add(dr["BridgeCode"].ToString(), MC.Null2String(dr["ouder"], ""));
            }

            // even de events loskoppelen, anders treden er teveel vreemde nevenwerkingen op
            cmbJaar.SelectionChanged -= new SelectionChangedEventHandler(cmbJaar_SelectionChanged);
            // The handlers are detached so that the SelectedIndex resets further down do not run
            // their selection logic.
            cmbPeriode.SelectionChanged -= new SelectionChangedEventHandler(cmbPeriode_SelectionChanged);

            // en alle valuta's die nog wel gebruikt kunnen worden inladen
            string strValuta = "SELECT distinct Code as ID, Code + ' - ' + CurrencyName AS Symbol FROM tblCurrency as c, bb_CurrencyDescription as d " +
                               "WHERE c.Code = d.CurrencyID And LanguageID = '" + language?.Replace("'", "''") + "' ORDER BY Code";
            // Currencies are read in the database language. ID is the code and Symbol is code plus
            // name, for example "EUR" + " - " + the currency name.
            DB.GetData(strValuta, dtCurrency);
            cmbValuta.DataContext = dtCurrency;
            cmbValuta.DisplayMemberPath = "Symbol";
            cmbValuta.SelectedValuePath = "ID";

            // begin situatie samenstellen.
            lblSaldo.Content = "0";
            // The saldo and profit labels start at "0" until a balance is loaded.
            lblProfit.Content = "0";

            // de blokkering icoon uit
            imgBlocked.Visibility = Visibility.Collapsed;
            // The blocked icon is hidden and the blocked flag is cleared before any period has
            // been chosen.
            bPeriodeGeblokkeerdReal = false;

            // A SelectedIndex of -1 clears both selections while their handlers are still
            // detached.
            cmbJaar.SelectedIndex = -1;
            cmbPeriode.SelectedIndex = -1;

            // de evenhandlers weinder koppelen.
            cmbJaar.SelectionChanged += new SelectionChangedEventHandler(cmbJaar_SelectionChanged);
            // The handlers are reattached only after the reset, so user selections from here on
            // trigger them normally.
            cmbPeriode.SelectionChanged += new SelectionChangedEventHandler(cmbPeriode_SelectionChanged);

            // als er via de kantoorschilderen naar dit programma gesprongen wordt moet er eerst een relatieid meegegeven worden
            // als dit gezet is direct het relatiescherm openen voor die betreffende klant.
            if (globalRelatieID > 0)
                ZoekRelatie(globalRelatieID);

            // The cursor override is cleared when startup ends.
            System.Windows.Input.Mouse.OverrideCursor = null;

        }
        #endregion
    }
}
