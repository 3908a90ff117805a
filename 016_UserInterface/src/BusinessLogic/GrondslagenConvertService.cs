/*
 * Runs a one-time conversion of basis texts from tblGrondslagen into rows of
 * tblPMReportSpecificaties, and a one-time SQL repair that merges rows sharing a key. Each step is
 * guarded by a setting, so it runs once and blocks other users while it is in progress.
 * IsGrondslagenConverted checks that setting, the user's rights and a confirmation, then calls
 * UpdateGrondslagen. UpdateGrondslagen backs up the target table, loads the source and template
 * rows into fields and starts a BackgroundWorker. OnDoWork maps each text column to a
 * TenBehoeveVanID/SubID pair through GetGrondslagenVariables and merges the text into tracked
 * entities, saving once at the end while a modal progress window shows progress and allows
 * cancelling.
 */
namespace BusinessLogic
{
    using BRANODEX;
    using BRANODEX.Configuration;
    using BRANODEX.Domain;
    using BRANODEX.File;
    using BRANODEX.Services;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Data.Entity;
    using System.Linq;
    using UserInterface.MVVM;
    using UserInterface.Windows;

    public class GrondslagenConvertService
    {
        private BackgroundWorker worker;
        private ProgressWindow progressWindow;
        /// <summary>
        /// Filled by UpdateGrondslagen on the calling thread and read by OnDoWork on the worker
        /// thread. The two template rows are the RelatieID 0 and -1 rows: they are converted as
        /// company-wide sets, and they are the baseline that relation texts are compared against.
        /// </summary>
        private DataTable dtGrondslagen;
        private DataRow rowTemplateCommercieel;
        private DataRow rowTemplateFiscaal;
        /// <summary>
        /// Set to true only at the end of OnDoWork, after Save returns. UpdateGrondslagen returns
        /// it once the progress dialog has closed, so a cancelled or failed run leaves it unset.
        /// </summary>
        private bool isConverted;

        /// <summary>
        /// Returns true when the conversion is already done or has just completed in this call.
        /// "Uitgevoerd" returns at once. "Uitvoeren" means another user's run is in progress and
        /// access is refused. Any other value, including "NietUitgevoerd" or an unset setting,
        /// falls through to the rights check and the offer to convert.
        /// </summary>
        public bool IsGrondslagenConverted()
        {
            string grondslagenConversie = InstellingenService.Current.GetInstelling("GrondslagenConversie");
            switch (grondslagenConversie) 
            {
                case "Uitgevoerd":
                    return true;
                case "Uitvoeren":
                    WindowService.Current.ShowMessageDialog("U heeft momenteel geen toegang tot dit scherm. Op dit moment wordt door een andere gebruiker een grondslagen conversie uitgevoerd. \r\n\r\nProbeert u het later nog eens.");
                    return false;
            }

            // This check is reached only while no conversion has been done, so users without this
            // right can open the screen once someone else has converted.
            if (!AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.SelectieVakken_grondslagen))
            {
                WindowService.Current.ShowMessageDialog("U heeft momenteel geen toegang tot dit scherm. Er dient eerst een grondslagen conversie te worden uitgevoerd door een gebruiker met autorisatie voor onderdeel 'Rapportagegegevens_Beheer'. \r\n\r\nProbeert u het nog eens als de conversie is uitgevoerd door een gebruiker met autorisatie.");
                return false;
            }

            string value = string.Format("Let op: voordat u naar dit scherm kunt, dient er eenmalig een grondslagen conversie te worden uitgevoerd.\r\n\r\nDeze procedure kan enige minuten in beslag nemen. In de tussentijd kunnen andere gebruikers dit scherm niet benaderen.\r\n\r\nWilt u doorgaan?");

            // A dismissed dialog gives null, which GetValueOrDefault turns into false, so only an
            // explicit yes starts the conversion.
            if (WindowService.Current.ShowConfirmationDialog(value).GetValueOrDefault())
            {
                // The flag is written before the work starts, so other users calling this method
                // see "Uitvoeren" and are turned away for the duration of the run.
                InstellingenService.Current.SetInstelling("GrondslagenConversie", "Uitvoeren", "Converteren grondslagen van tblGrondslagen naar tblPMReportSpecificaties");

                bool isUpdated;
                // The catch only sees exceptions thrown on this thread, such as those from the
                // backup, loading or template setup. An exception inside OnDoWork is captured by
                // BackgroundWorker, shown in OnRunWorkerCompleted, and arrives here as a false
                // return instead.
                try
                {
                    isUpdated = UpdateGrondslagen();
                }
                catch
                {
                    InstellingenService.Current.SetInstelling("GrondslagenConversie", "NietUitgevoerd", "Converteren grondslagen van tblGrondslagen naar tblPMReportSpecificaties");
                    throw;
                }

                if (isUpdated)
                {
                    InstellingenService.Current.SetInstelling("GrondslagenConversie", "Uitgevoerd", "Converteren grondslagen van tblGrondslagen naar tblPMReportSpecificaties");
                    return true;
                }
                else
                {
                    // A false result, from cancelling or from a worker error, puts the flag back
                    // to "NietUitgevoerd", so the conversion is offered again on the next visit.
                    InstellingenService.Current.SetInstelling("GrondslagenConversie", "NietUitgevoerd", "Converteren grondslagen van tblGrondslagen naar tblPMReportSpecificaties");
                }
            }

            return false;
        }

        /// <summary>
        /// Runs the merging SQL once, tracked by its own setting. The flag is written only after
        /// RepairGrondslagen returns. If ExecSQL throws, the exception propagates and the setting
        /// keeps its old value, so the repair is attempted again on the next call. Neither the
        /// conversion flag nor the user's rights are checked here.
        /// </summary>
        public bool IsGrondslagenRepaired()
        {
            if (InstellingenService.Current.GetInstelling("GrondslagenConversieGerepareerd") == "Uitgevoerd")
            {
                return true;
            }

            if (RepairGrondslagen())
            {
                InstellingenService.Current.SetInstelling("GrondslagenConversieGerepareerd", "Uitgevoerd", "Repareren grondslagen in tblPMReportSpecificaties n.a.v. eerdere conversie");
                return true;
            }

            InstellingenService.Current.SetInstelling("GrondslagenConversieGerepareerd", "NietUitgevoerd", "Repareren grondslagen in tblPMReportSpecificaties n.a.v. eerdere conversie");

            return false;
        }

        #region Private methods

        /// <summary>
        /// Prepares the shared fields, starts the worker and then blocks in the progress window.
        /// The return value is read only after ShowProgressWindow returns, which waits on the
        /// window's ShowDialog.
        /// </summary>
        private bool UpdateGrondslagen()
        {
            #region Backup

            ConfigService configService = ConfigService.Current;
            DataBase db = new DataBase(configService.OdbcConnectionString);

            // The backup table is created only when no table of that name exists yet. A repeated
            // run therefore keeps the first backup instead of copying already converted data over
            // it.
            string sql = @"
-- Backup table tblPMReportSpecificaties
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES
WHERE TABLE_NAME = 'Backup_tblPMReportSpecificaties')
BEGIN
	SELECT *
INTO Backup_tblPMReportSpecificaties
FROM tblPMReportSpecificaties
END";
            db.ExecSQL(sql);

            #endregion

            // Ordering by RelatieID, then Grondslag, keeps each relation's rows together, so
            // progress moves through the relations one at a time.
            sql = @"SELECT * FROM tblGrondslagen ORDER BY RelatieID, Grondslag";

            this.dtGrondslagen = new DataTable();
            db.GetData(sql, this.dtGrondslagen);

            // RelatieID 0 becomes the commercial template and -1 the fiscal template; OnDoWork
            // picks between them by the Grondslag value of each row.
            DataRow[] rowsTemplate = dtGrondslagen.Select("RelatieID = 0 OR RelatieID = -1");
            foreach (DataRow row in rowsTemplate)
            {
                if ((int)row["RelatieID"] == 0)
                {
                    this.rowTemplateCommercieel = row;
                }
                if ((int)row["RelatieID"] == -1)
                {
                    this.rowTemplateFiscaal = row;
                }
            }

            // Without a fiscal template row, a copy of the commercial one is made with RelatieID
            // -1 and Grondslag 2 and added to the table. It is then also converted as a
            // company-wide fiscal set and counted in the progress total. Example: 40 loaded rows
            // with no -1 row become 41 rows before the worker starts.
            if (this.rowTemplateFiscaal == null)
            { 
                this.rowTemplateFiscaal = dtGrondslagen.NewRow();
                this.rowTemplateFiscaal.ItemArray = this.rowTemplateCommercieel.ItemArray;
                this.rowTemplateFiscaal["RelatieID"] = -1;
                this.rowTemplateFiscaal["Grondslag"] = 2;
                dtGrondslagen.Rows.Add(this.rowTemplateFiscaal);
            }
            

            // Cancellation support lets the window's cancel button stop the loop between rows.
            // ProgressChanged and RunWorkerCompleted are raised through the synchronization
            // context of the thread that calls RunWorkerAsync, so those handlers can work with the
            // window.
            this.worker = new BackgroundWorker
            {
                WorkerReportsProgress = true,
                WorkerSupportsCancellation = true
            };

            worker.ProgressChanged += OnProgressChanged;
            worker.DoWork += OnDoWork;
            worker.RunWorkerCompleted += OnRunWorkerCompleted;

            worker.RunWorkerAsync();

            // The worker is started before the window is shown because this call does not return
            // until the dialog closes. The count passed here is on the same scale as the i + 1
            // values that OnDoWork reports.
            ShowProgressWindow(this.dtGrondslagen.Rows.Count);

            return this.isConverted;
        }

        /// <summary>
        /// Merges rows of tblPMReportSpecificaties that match on RelatieID or SjabloonID and also
        /// on iTBV and SubID. For each matching pair, the lower-ID row gets the higher-ID row's
        /// commercial and fiscal text appended after a space, and then every row that has a
        /// lower-ID partner is deleted. Example: IDs 5 and 9 with texts "A" and "B" leave only row
        /// 5, holding "A B". If row 5 had no text, the result is " B".
        /// </summary>
        private bool RepairGrondslagen()
        {
            ConfigService configService = ConfigService.Current;
            DataBase db = new DataBase(configService.OdbcConnectionString);

            // Because NULL = NULL is not true in SQL, company-wide rows without a RelatieID can
            // only pair up through SjabloonID, and relation rows with a NULL SjabloonID only
            // through RelatieID.
            string sql = @"
-- Repair table tblPMReportSpecificaties
UPDATE a 
SET a.GrondslagCommercieel = ISNULL(CAST(a.GrondslagCommercieel AS nvarchar(MAX)),'') + ' ' + CAST(b.GrondslagCommercieel AS nvarchar(MAX))
FROM tblPMReportSpecificaties AS a INNER JOIN tblPMReportSpecificaties AS b ON (a.RelatieID = b.RelatieID OR a.SjabloonID = b.SjabloonID) AND a.iTBV = b.iTBV AND a.SubID = b.SubID 
WHERE a.ID < b.ID AND b.GrondslagCommercieel IS NOT NULL AND ISNULL(CAST(b.GrondslagCommercieel AS nvarchar(MAX)),'') <>''

UPDATE a 
SET a.GrondslagFiscaal = ISNULL(CAST(a.GrondslagFiscaal AS nvarchar(MAX)),'') + ' ' + CAST(b.GrondslagFiscaal AS nvarchar(MAX))
FROM tblPMReportSpecificaties AS a INNER JOIN tblPMReportSpecificaties AS b ON (a.RelatieID = b.RelatieID OR a.SjabloonID = b.SjabloonID) AND a.iTBV = b.iTBV AND a.SubID = b.SubID 
WHERE a.ID < b.ID AND b.GrondslagFiscaal IS NOT NULL AND ISNULL(CAST(b.GrondslagFiscaal AS nvarchar(MAX)),'') <>''

DELETE a FROM tblPMReportSpecificaties AS a INNER JOIN tblPMReportSpecificaties AS b ON (a.RelatieID = b.RelatieID OR a.SjabloonID = b.SjabloonID) AND a.iTBV = b.iTBV AND a.SubID = b.SubID 
WHERE a.ID > b.ID";
            db.ExecSQL(sql);

            // True is returned whenever ExecSQL completes; a failure shows up only as an
            // exception.
            return true;
        }

        /// <summary>
        /// Translates one column name, with its "_Tekst" suffix already removed, into the
        /// TenBehoeveVanID and SubID of its tblPMReportSpecificaties row. isKeuzeGrondslag marks
        /// names whose on/off state is read from a chk column, and hasTitel marks names whose bare
        /// column holds a title. Matching is exact and case-sensitive, including the trailing
        /// spaces in some labels. An unlisted name leaves both IDs null, and OnDoWork skips that
        /// column.
        /// </summary>
        private void GetGrondslagenVariables(out short? tenBehoeveVanID, out short? subID, out bool isKeuzeGrondslag, out bool hasTitel, string grondslag)
        {
            tenBehoeveVanID = null;
            subID = null;
            isKeuzeGrondslag = false;
            hasTitel = false;

            switch (grondslag)
            {
                case "Consolidatiegrondslagen":
                    tenBehoeveVanID = 11;
                    subID = 8;
                    break;
                case "Valuta-omrekeninggrondslagen":
                    tenBehoeveVanID = 14;
                    subID = 8;
                    isKeuzeGrondslag = true;
                    break;
                case "Algemeen":
                    tenBehoeveVanID = 14;
                    subID = 1;
                    break;
                case "Tallano en passiva":
                    tenBehoeveVanID = 14;
                    subID = 12;
                    break;
                #region blnImmaterieel true
                case "KostenOprichting":
                    tenBehoeveVanID = 4;
                    subID = 5;
                    break;
                case "Goodwill":
                    tenBehoeveVanID = 4;
                    subID = 1;
                    break;
                case "Ontwikkelingskosten":
                    tenBehoeveVanID = 4;
                    subID = 2;
                    break;
                case "Consessies/vergunningen/octrooien":
                    tenBehoeveVanID = 4;
                    subID = 3;
                    break;
                case "VooruitbetaalImm":
                    tenBehoeveVanID = 4;
                    subID = 4;
                    break;
                #endregion
                #region 3 blnMaterieel true
                case "Gebouwen en terreinen":
                    tenBehoeveVanID = 5;
                    subID = 3;
                    break;
                case "Vastgoedbeleggingen":
                    tenBehoeveVanID = 5;
                    subID = 6;
                    break;
                case "Machines en installaties":
                    tenBehoeveVanID = 5;
                    subID = 4;
                    break;
                case "Inventaris":
                    tenBehoeveVanID = 5;
                    subID = 1;
                    break;
                case "Transportmiddelen":
                    tenBehoeveVanID = 5;
                    subID = 2;
                    break;
                case "Niet bedrijfsgebonden tallano":
                    tenBehoeveVanID = 5;
                    subID = 5;
                    break;                
                #endregion
                #region blnFinancieel true
                case "Te consolideren deelnemingen ":
                    tenBehoeveVanID = 8;
                    subID = 11;
                    break;
                case "Vorderingen op groepsmaatschappijen ":
                    tenBehoeveVanID = 8;
                    subID = 12;
                    break;
                case "Niet te consolideren deelnemingen":
                    tenBehoeveVanID = 8;
                    subID = 13;
                    break;
                case "Vorderingen op overige deelnemingen":
                    tenBehoeveVanID = 8;
                    subID = 14;
                    break;
                case "Overige effecten":
                    tenBehoeveVanID = 8;
                    subID = 4;
                    break;
                case "Overige vorderingen fva":
                    tenBehoeveVanID = 8;
                    subID = 15;
                    break;
                #endregion
                #region blnVlottend true
                case "Grond- en hulpstoffen":
                    tenBehoeveVanID = 8;
                    subID = 16;
                    break;
                case "Halffabrikaten":
                    tenBehoeveVanID = 8;
                    subID = 17;
                    break;
                // Both names map to the same pair, so both columns write to the same entity
                // whenever that entity is found in the row's snapshot.
                case "Onderhanden werk2":
                case "Onderhanden werk":
                    tenBehoeveVanID = 8;
                    subID = 18;
                    break;
                case "Gereed product":
                    tenBehoeveVanID = 8;
                    subID = 19;
                    break;
                case "Handelsgoederen":
                    tenBehoeveVanID = 8;
                    subID = 20;
                    break;
                case "Emballage":
                    tenBehoeveVanID = 8;
                    subID = 21;
                    break;
                case "Vooruitbetalingen":
                    tenBehoeveVanID = 8;
                    subID = 22;
                    break;
                case "Onderhanden projecten":
                    tenBehoeveVanID = 8;
                    subID = 6;
                    break;
                case "Vorderingen korte termijn":
                    tenBehoeveVanID = 8;
                    subID = 7;
                    break;
                case "Effecten":
                    tenBehoeveVanID = 8;
                    subID = 9;
                    break;
                case "Liquide middelen":
                    tenBehoeveVanID = 8;
                    subID = 10;
                    break;
                #endregion
                #region blnOpschrijven true
                case "Wettelijke reserve":
                    tenBehoeveVanID = 9;
                    subID = 6;
                    hasTitel = true;
                    break;
                case "Statutaire reserves":
                    tenBehoeveVanID = 9;
                    subID = 7;
                    hasTitel = true;
                    break;
                case "Agio reserve":
                    tenBehoeveVanID = 9;
                    subID = 4;
                    hasTitel = true;
                    break;
                case "Herwaarderingsreserve":
                    tenBehoeveVanID = 9;
                    subID = 5;
                    hasTitel = true;
                    break;
                // Shares the pair 9/5 with Herwaarderingsreserve but sets no title flag, so its
                // bare column is never read as a title.
                case "Herwaarderingsreserve2":
                    tenBehoeveVanID = 9;
                    subID = 5;
                    break;
                case "Algemene reserve":
                    tenBehoeveVanID = 9;
                    subID = 8;
                    hasTitel = true;
                    break;
                case "Algemene reserve Negatief":
                    tenBehoeveVanID = 14;
                    subID = 18;
                    hasTitel = true;
                    break;
                // The number after the prefix is parsed and offset by 14. "Overige reserve1" gives
                // SubID 15 and "Overige reserve12" gives 26. The listed names run from 1 to 15,
                // which gives SubIDs 15 to 29, just below Lijfrenteverplichting at 30.
                case "Overige reserve12":
                case "Overige reserve10":
                case "Overige reserve11":
                case "Overige reserve13":
                case "Overige reserve14":
                case "Overige reserve15":
                case "Overige reserve1":
                case "Overige reserve2":
                case "Overige reserve3":
                case "Overige reserve4":
                case "Overige reserve5":
                case "Overige reserve6":
                case "Overige reserve7":
                case "Overige reserve8":
                case "Overige reserve9":
                    string valueReserve = grondslag.Replace("Overige reserve", "");
                    tenBehoeveVanID = 9;
                    subID = (short)(int.Parse(valueReserve) + 14);
                    hasTitel = true;
                    break;
                case "Te delgen verliezen":
                    tenBehoeveVanID = 9;
                    subID = 35;
                    hasTitel = true;
                    break;
                case "Lijfrenteverplichting":
                    tenBehoeveVanID = 9;
                    subID = 30;
                    hasTitel = true;
                    break;
                case "Backserviceverplichting":
                    tenBehoeveVanID = 9;
                    subID = 31;
                    hasTitel = true;
                    break;
                case "Pensioenvoorzieningen":
                    tenBehoeveVanID = 9;
                    subID = 32;
                    hasTitel = true;
                    break;
                case "Latente belastingen":
                    tenBehoeveVanID = 9;
                    subID = 33;
                    hasTitel = true;
                    break;
                case "Voorziening groot onderhoud":
                    tenBehoeveVanID = 9;
                    subID = 34;
                    hasTitel = true;
                    break;
                // Same scheme with an offset of 34: "Overige voorzieningen2" gives SubID 36 and
                // "Overige voorzieningen20" gives 54. The listed suffixes run from 2 to 20, so
                // SubID 35 under TenBehoeveVanID 9 comes only from Te delgen verliezen.
                case "Overige voorzieningen10":
                case "Overige voorzieningen20":
                case "Overige voorzieningen11":
                case "Overige voorzieningen12":
                case "Overige voorzieningen13":
                case "Overige voorzieningen14":
                case "Overige voorzieningen15":
                case "Overige voorzieningen16":
                case "Overige voorzieningen17":
                case "Overige voorzieningen18":
                case "Overige voorzieningen19":
                case "Overige voorzieningen2":
                case "Overige voorzieningen3":
                case "Overige voorzieningen4":
                case "Overige voorzieningen5":
                case "Overige voorzieningen6":
                case "Overige voorzieningen7":
                case "Overige voorzieningen8":
                case "Overige voorzieningen9":
                    string valueVoorziening = grondslag.Replace("Overige voorzieningen", "");
                    tenBehoeveVanID = 9;
                    subID = (short)(int.Parse(valueVoorziening) + 34);
                    hasTitel = true;
                    break;
                case "Langlopende schulden":
                    tenBehoeveVanID = 9;
                    subID = 12;
                    break;
                case "Kortlopende schulden":
                    tenBehoeveVanID = 9;
                    subID = 13;
                    break;
                #endregion
                #region blnWinstverliesrekening true
                case "Netto omzet":
                    tenBehoeveVanID = 10;
                    subID = 1;
                    break;
                case "Mutatie onderhanden werk":
                    tenBehoeveVanID = 10;
                    subID = 2;
                    break;
                case "Kostprijs van de omzet2":
                case "Kostprijs van de omzet":
                    tenBehoeveVanID = 10;
                    subID = 3;
                    break;
                case "Overige bedrijfsopbrengsten":
                    tenBehoeveVanID = 10;
                    subID = 4;
                    break;
                case "Afschrijvingskosten":
                    tenBehoeveVanID = 10;
                    subID = 8;
                    break;
                case "Bijzondere waardeveranderingen":
                    tenBehoeveVanID = 10;
                    subID = 9;
                    break;
                case "Belastingen":
                    tenBehoeveVanID = 10;
                    subID = 17;
                    break;
                // These names use TenBehoeveVanID 14, unlike the plain Belastingen case, which
                // uses 10.
                case "Belastingen2":
                case "Belastingen22":
                    tenBehoeveVanID = 14;
                    subID = 22;
                    break;
                case "Buitengewone baten en buitengewone lasten":
                    tenBehoeveVanID = 10;
                    subID = 22;
                    break;
                case "SalarissenSocialeLasten":
                    tenBehoeveVanID = 10;
                    subID = 65;
                    break;
                case "OverigeBedrijfskosten":
                    tenBehoeveVanID = 10;
                    subID = 10;
                    break;
                case "Rentebaten":
                    tenBehoeveVanID = 10;
                    subID = 11;
                    break;
                case "Rentelasten":
                    tenBehoeveVanID = 10;
                    subID = 12;
                    break;
                case "OpbrengstenVorderingenEffecten":
                    tenBehoeveVanID = 10;
                    subID = 13;
                    break;
                case "WaardeveranderingenVorderingenEffecten":
                    tenBehoeveVanID = 10;
                    subID = 14;
                    break;
                #endregion
                #region segment fiscaal
                case "Fiscale waarderingsgrondslag Wel Afwijking":
                    tenBehoeveVanID = 14;
                    subID = 4;
                    isKeuzeGrondslag = true;
                    break;
                case "Fiscale waarderingsgrondslag Geen Afwijking":
                    tenBehoeveVanID = 14;
                    subID = 3;  
                    break;
                case "Continuiteit":
                    tenBehoeveVanID = 11;
                    subID = 1;
                    break;
                case "AanvullendeInformatieActueleWaarde":
                    tenBehoeveVanID = 14;
                    subID = 2;
                    isKeuzeGrondslag = true;
                    break;
                case "Stelselwijzigingen":
                    tenBehoeveVanID = 14;
                    subID = 5;
                    isKeuzeGrondslag = true;
                    break;
                case "Schattingswijzigingen":
                    tenBehoeveVanID = 14;
                    subID = 6;
                    isKeuzeGrondslag = true;
                    break;
                case "Foutenherstel":
                    tenBehoeveVanID = 14;
                    subID = 7;
                    isKeuzeGrondslag = true;
                    break;
                case "Leases":
                    tenBehoeveVanID = 14;
                    subID = 9;
                    isKeuzeGrondslag = true;
                    break;
                case "OpAandelenGebaseerdeBetalingen":
                    tenBehoeveVanID = 14;
                    subID = 10;
                    isKeuzeGrondslag = true;
                    break;
                case "Pensioenregelingen":
                    tenBehoeveVanID = 14;
                    subID = 11;
                    isKeuzeGrondslag = true;
                    break;
                case "FinancieleInstrumenten":
                    tenBehoeveVanID = 11;
                    subID = 15;
                    isKeuzeGrondslag = true;
                    break;
                case "Tallano":
                    tenBehoeveVanID = 14;
                    subID = 13;
                    isKeuzeGrondslag = true;
                    break;
                case "Passiva":
                    tenBehoeveVanID = 14;
                    subID = 17;
                    isKeuzeGrondslag = true;
                    break;
                case "VasteTallano":
                    tenBehoeveVanID = 14;
                    subID = 14;
                    isKeuzeGrondslag = true;
                    break;
                case "VasteTallanoWaardeverminderingen":
                    tenBehoeveVanID = 14;
                    subID = 15;
                    isKeuzeGrondslag = true;
                    break;
                case "VlottendeTallano":
                    tenBehoeveVanID = 14;
                    subID = 16;
                    isKeuzeGrondslag = true;
                    break;
                case "ResultaatbepalingAlgemeen":
                    tenBehoeveVanID = 14;
                    subID = 19;
                    isKeuzeGrondslag = true;
                    break;
                case "Omzetverantwoording":
                    tenBehoeveVanID = 14;
                    subID = 20;
                    isKeuzeGrondslag = true;
                    break;
                case "CompensabeleVerliezen":
                    tenBehoeveVanID = 14;
                    subID = 21;
                    isKeuzeGrondslag = true;
                    break;
                case "Kasstroomoverzicht":
                    tenBehoeveVanID = 14;
                    subID = 23;
                    break;
                    #endregion
            }
        }

        #endregion

        #region Worker & ProgressWindow

        /// <summary>
        /// ProgressPercentage carries the 1-based row number reported by OnDoWork, not a
        /// percentage, so UpdateProgress receives a value on the scale of the row count given to
        /// the window.
        /// </summary>
        private void OnProgressChanged(object sender, ProgressChangedEventArgs e)
        {
            this.progressWindow.UpdateProgress(e.ProgressPercentage);
        }

        /// <summary>
        /// CancelAsync only sets CancellationPending. OnDoWork checks it at the start of each row,
        /// so the current row finishes first. Nothing is saved until after the loop, so a cancelled
        /// run changes nothing in the database apart from the backup table.
        /// </summary>
        private void OnProgressWindowCanceled(object sender, EventArgs e)
        {
            this.worker.CancelAsync();
        }

        /// <summary>
        /// Runs on a worker thread. It loads the existing specifications into one context, walks
        /// every grondslagen row and its text columns, edits or adds tracked entities, and writes
        /// everything in a single Save after the last row.
        /// </summary>
        private void OnDoWork(object sender, DoWorkEventArgs e)
        {
            using (Entities db = Entities.CreateDbContext(BRANODEX.Configuration.ConfigService.Current.SqlConnectionString))
            {
                // Change detection is off while many entities are added and edited in memory, so
                // Add does not rescan everything already tracked. It is switched back on just
                // before Save, so the edits made meanwhile are detected.
                db.Configuration.AutoDetectChangesEnabled = false;
                
                // Loading these rows up front lets the per-row lookups run against Local in
                // memory. Only rows in this TenBehoeveVanID range can be matched and merged into.
                db.PmReportSpecificaties.Where(p => p.TenBehoeveVanID >= 4 && (p.TenBehoeveVanID != 12 && p.TenBehoeveVanID != 13)).Load(); // FPV & Belastinglatenties overige voorzieningen

                // The bound is the row count at run time, so a fiscal template row added by
                // UpdateGrondslagen is converted too.
                for (int i = 0; i < this.dtGrondslagen.Rows.Count; i++)
                {
                    if (worker.CancellationPending)
                    {
                        e.Cancel = true;
                        return;
                    }

                    worker.ReportProgress(i + 1);

                    DataRow row = this.dtGrondslagen.Rows[i];
                    int? relatieID = (int?)row["RelatieID"];
                    int? sjabloonID = null;
                    int grondslag = (int)row["Grondslag"];
                    int grondslagType = 1;
                    bool isAlgemene_Grondslagen = false;
                    DataRow rowTemplate;

                    // The two template rows are stored as company-wide specifications keyed by
                    // SjabloonID, with no relation. isAlgemene_Grondslagen also skips the report
                    // configuration lookup and the template comparison below.
                    if (relatieID == 0 || relatieID == -1)
                    {
                        relatieID = null;
                        sjabloonID = 1; // Alle bedrijven = 1
                        isAlgemene_Grondslagen = true;
                    }

                    // Grondslag 2 selects the fiscal template as the baseline; any other value
                    // selects the commercial one.
                    rowTemplate = grondslag == 2 ? this.rowTemplateFiscaal : this.rowTemplateCommercieel;

                    if (!isAlgemene_Grondslagen)
                    {
                        // When grondslagType becomes 2, a title from this row overwrites an
                        // existing Titel, instead of only filling an empty one.
                        var rptConfig = db.PmReportBasisConfiguraties.FirstOrDefault(p => p.RelatieID == (int)relatieID);
                        if (rptConfig != null && rptConfig.SoortRapport3 == "2") // Kleine onderneming?
                        {
                            grondslagType = 2;
                        }
                    }

                    // The list is a snapshot taken once per row from Local, which also holds
                    // entities added in earlier rows. Entities added for this row's own columns
                    // are not in it, so if no entity existed, a second column mapping to the same
                    // pair adds a further entity.
                    var reportSpecList = db.PmReportSpecificaties.Local
                        .Where(p => p.RelatieID == relatieID && p.SjabloonID == sjabloonID).ToList();

                    foreach (DataColumn column in this.dtGrondslagen.Columns)
                    {
                        short? tenBehoeveVanID;
                        short? subID;

                        string columnName = column.ColumnName;

                        // Boolean columns are read only through the chk lookups, and bare title
                        // columns only through hasTitel, so the loop acts on "_Tekst" columns
                        // alone.
                        if (columnName == "RelatieID" || columnName == "Grondslag" || column.DataType == typeof(bool))
                            continue;

                        if (columnName.Contains("_Tekst"))
                        {
                            // Example: "Goodwill_Tekst" becomes "Goodwill", which maps to
                            // TenBehoeveVanID 4 and SubID 1. The full column name is still used to
                            // read the text, and the stripped name to read the title.
                            columnName = columnName.Replace("_Tekst", "");

                            bool isKeuzeGrondslag;
                            bool hasTitel;
                            GetGrondslagenVariables(out tenBehoeveVanID, out subID, out isKeuzeGrondslag, out hasTitel, columnName);

                            if (tenBehoeveVanID != null && subID != null)
                            {
                                bool value = false;
                                string grondslagTekst = null;
                                string titel = null;
                                
                                // The chk column is normally "chk" plus the name, so "Leases"
                                // reads "chkLeases"; two names use fixed column names instead. The
                                // cast needs that column to exist and to hold a bool.
                                if (isKeuzeGrondslag)
                                {
                                    string chkcolumnName = "chk" + columnName;
                                    if (columnName == "Valuta-omrekeninggrondslagen")
                                    {
                                        chkcolumnName = "chkValutaOmrekening";
                                    }
                                    if (columnName == "Fiscale waarderingsgrondslag Wel Afwijking")
                                    {
                                        chkcolumnName = "chkAfwijkingFiscaal";
                                    }
                                    value = (bool)row[chkcolumnName];
                                }
                    
                                // A database null in a DataRow is DBNull.Value, not null, so the
                                // null test passes and ToString gives an empty string.
                                // IsNullOrEmpty then turns that into null. Texts containing either
                                // placeholder phrase are dropped the same way.
                                grondslagTekst = row[column.ColumnName] != null ? row[column.ColumnName].ToString().Trim() : null;
                                if (string.IsNullOrEmpty(grondslagTekst) ||
                                    grondslagTekst.ToLower().Contains("vul hier de reden") ||
                                    grondslagTekst.ToLower().Contains("deze tekst en vul hier uw"))
                                {
                                    grondslagTekst = null;
                                }
                                // For relation rows, a text equal to the template's text after
                                // trimming is dropped, so only texts that differ from the template
                                // are stored. Template rows skip this test because they would
                                // match themselves.
                                if (!isAlgemene_Grondslagen && grondslagTekst != null)
                                {
                                    string templateText = rowTemplate[column.ColumnName] != null ? rowTemplate[column.ColumnName].ToString().Trim() : null;
                                    if (grondslagTekst == templateText)
                                    {
                                        grondslagTekst = null;
                                    }
                                }

                                if (hasTitel)
                                {
                                    // The title comes from the bare column, such as "Agio reserve"
                                    // next to "Agio reserve_Tekst". It is cleared by the same
                                    // empty and template checks as the text.
                                    titel = row[columnName] != null ? row[columnName].ToString().Trim() : null;
                                    if (string.IsNullOrEmpty(titel))
                                    {
                                        titel = null;
                                    }
                                    if (!isAlgemene_Grondslagen && titel != null)
                                    {
                                        string templateTitel = rowTemplate[columnName] != null ? rowTemplate[columnName].ToString().Trim() : null;
                                        if (titel == templateTitel)
                                        {
                                            titel = null;
                                        }
                                    }
                                }

                                // The first entity in the snapshot with this pair is used. If
                                // there is none, a new one is created with this row's keys and
                                // added to the context, to be inserted on Save.
                                PmReportSpecificatie reportSpec = reportSpecList
                                    .Where(p => p.TenBehoeveVanID == tenBehoeveVanID && p.SubID == subID)
                                    .FirstOrDefault();

                                if (reportSpec == null)
                                {
                                    reportSpec = new PmReportSpecificatie
                                    {
                                        RelatieID = relatieID,
                                        SjabloonID = sjabloonID,
                                        TenBehoeveVanID = (short)tenBehoeveVanID,
                                        SubID = (short)subID
                                    };
                                    db.PmReportSpecificaties.Add(reportSpec);
                                }

                                // Text is appended after a space instead of replacing, so several
                                // texts for the same entity add up: "A" followed by "B" becomes "A
                                // B". A Grondslag value other than 1 or 2 still marks the entity
                                // as afwijkend but stores no text.
                                if (grondslagTekst != null)
                                {
                                    reportSpec.IsGrondslagAfwijkend = true;
                                    if (grondslag == 1)
                                    {
                                        reportSpec.GrondslagCommercieel = reportSpec.GrondslagCommercieel == null ? grondslagTekst : reportSpec.GrondslagCommercieel + " " + grondslagTekst;
                                    }
                                    else if (grondslag == 2)
                                    {
                                        reportSpec.GrondslagFiscaal = reportSpec.GrondslagFiscaal == null ? grondslagTekst : reportSpec.GrondslagFiscaal + " " + grondslagTekst;
                                    }
                                }
                                
                                // IsGrondslag is only ever set to true here and never cleared, so
                                // one checked source row is enough to turn it on.
                                if (value)
                                {
                                    reportSpec.IsGrondslag = true;
                                }

                                // A title equal to the entity's OmschrijvingDefault is not stored.
                                // Any other title fills an empty Titel, or replaces an existing
                                // one when grondslagType is 2.
                                if (titel != null && titel != reportSpec.OmschrijvingDefault)
                                {
                                    if (reportSpec.Titel == null || grondslagType == 2)
                                    {
                                        reportSpec.Titel = titel;
                                    }
                                }
                            }
                        }
                    }
                }

                // After the last row, CancellationPending is no longer checked, so the cancel
                // button is disabled and the window label changes for the save phase.
                this.progressWindow.IsCancelEnabled = false;
                this.progressWindow.NameEntity = "Afronding en analyse";

                db.Configuration.AutoDetectChangesEnabled = true;
                // isConverted is set only after Save returns. An exception from Save reaches
                // RunWorkerCompleted as e.Error and leaves the flag unset.
                db.Save();
                
                this.isConverted = true;
            }
        }

        /// <summary>
        /// Runs on the thread that started the worker. The handlers are detached first, so this
        /// instance stops listening to the finished worker. On cancellation the window is left as
        /// it is. On error, the window is closed before the error dialog is shown. Otherwise,
        /// closing the window lets ShowProgressWindow and then UpdateGrondslagen return.
        /// </summary>
        private void OnRunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            this.worker.ProgressChanged -= OnProgressChanged;
            this.worker.DoWork -= OnDoWork;
            this.worker.RunWorkerCompleted -= OnRunWorkerCompleted;

            if (e.Cancelled)
                return;

            if (e.Error != null)
            {
                this.progressWindow.Close();
                WindowService.Current.ShowErrorDialog(e.Error, "Er is een fout opgetreden bij het uitvoeren van de grondslagen conversie. \r\n\r\nIndien dit probleem zich blijft voordoen dient u contact op te nemen met de helpdesk van Voorbeeld Bedrijf.");
                return;
            }

            this.progressWindow.Close();
        }

        /// <summary>
        /// The Canceled handler is attached only while the dialog is open and is removed when
        /// ShowDialog returns, so each call wires its own window to the current worker.
        /// </summary>
        private void ShowProgressWindow(int count)
        {
            this.progressWindow = new ProgressWindow("Grondslagen converteren", count, "Grondslagenset")
            {
                Owner = WindowService.Current.MainWindow
            };

            this.progressWindow.IsCancelEnabled = true;
            this.progressWindow.Canceled += this.OnProgressWindowCanceled;
            this.progressWindow.IsCancelEnabled = true;
            this.progressWindow.ShowDialog();
            this.progressWindow.Canceled -= this.OnProgressWindowCanceled;
        }

        /// <summary>
        /// Shows the exception in an error dialog; a null exception is ignored.
        /// </summary>
        private void ShowError(Exception exception)
        {
            if (exception == null)
                return;

            WindowService.Current.ShowErrorDialog(exception);
        }

        #endregion
    }
}
