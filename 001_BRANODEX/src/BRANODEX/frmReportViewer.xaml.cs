/*
 * Shows the saldibalans reports for one company: a tree of report entries next to a ReportViewer
 * that renders an embedded RDLC report for the selected entry. The main constructor stores the
 * balance tables, reads the company's reporting cycle and period count, builds the tree and
 * renders once. Later renders come from the tree selection, the compare box and the year options.
 * RenderReport turns the selected entry into a report name, data-set name, level and PLB filter,
 * then calls one data builder: PrepareData and SetDataBridgeScheme for multi-year tables, the
 * period builders, SetDataBudgetten, SetDiagramData or SetDataAccountscheme. The builders share
 * fields such as level, PLB, gewenstePerioden, gewensteJaren and gewenstePeriodenTekst, so
 * RenderReport must set those fields before it calls a builder.
 */
namespace BRANODEX {
	using BRANODEX.Configuration;
	using BRANODEX.CompositeControls;
	using System;
	using System.Collections.Generic;
	using System.Collections;
	using System.Windows;
	using System.Windows.Controls;
	using Microsoft.Reporting.WinForms;
	using System.Windows.Input;
	using System.Data;
	using System.Globalization;
	using BB_Library;
	using System.Linq;
	using System.Text;
	using System.Threading;
	using BRANODEX.Services;

	public partial class frmReportViewer : Window {

		/// <summary>
		/// Backing dependency properties for the private wrapper properties at the end of the
		/// class. ExecuteZoom and the panel buttons change ShowCriteria, iHeight and iWidth to show
		/// or hide the criteria panel. The constructors set Bedrijfsnaam and Periode, and
		/// RenderReport passes them as report parameters.
		/// </summary>
		private static readonly DependencyProperty _showCriteria = DependencyProperty.Register("ShowCriteria", typeof(Visibility), typeof(frmReportViewer));
		private static readonly DependencyProperty _bedrijfsNaam = DependencyProperty.Register("Bedrijfsnaam", typeof(string), typeof(frmReportViewer));
		private static readonly DependencyProperty _periode      = DependencyProperty.Register("Periode"     , typeof(string), typeof(frmReportViewer));
		private static readonly DependencyProperty _height       = DependencyProperty.Register("iHeight"     , typeof(double), typeof(frmReportViewer));
		private static readonly DependencyProperty _width        = DependencyProperty.Register("iWidth"      , typeof(double), typeof(frmReportViewer));
		private readonly Miscelaneous misc = new Miscelaneous();
		private readonly System.Data.DataTable dtRapport = new DataTable();
		/// <summary>
		/// Key of the language setting that the main constructor reads into Taal, with "NL" passed
		/// as the default. SetDataBudgetten uses Taal to pick the language of the bridge
		/// descriptions.
		/// </summary>
		private readonly BRANODEX.Configuration.Setter _taalSetter = new BRANODEX.Configuration.Setter("TordeLix", "LocalSettings", "Taal");
		/// <summary>
		/// Filled with the Klanten record of the company in the main constructor. The VerslagCyclus
		/// and AantalPerioden values are read from it, and each falls back to 12 when it is null.
		/// </summary>
		private Hashtable htKlant = new Hashtable();
		/// <summary>
		/// Column labels for the monthly and quarterly period reports. GetDataPeriodeBalans grows
		/// this array one label at a time, and getGewenstePeriodeString reads it by index.
		/// RenderReport sets it back to null at the end of a completed render and on the error
		/// path, so the next render starts with an empty list.
		/// </summary>
		private string[] gewenstePeriodenTekst;
		private readonly DataBase DB;
		/// <summary>
		/// Size of the criteria panel remembered while ExecuteZoom hides it, restored when the
		/// panel is shown again. The start values match what the main constructor gives iHeight and
		/// iWidth.
		/// </summary>
		private double currentHeight = 60;
		private double currentWidth = 275;
		/// <summary>
		/// True only after the main constructor. Every checkbox, zoom and panel handler returns at
		/// once when it is false, so a window built with the parameterless constructor ignores
		/// them.
		/// </summary>
		private bool canHideAndShowCriteria;
		/// <summary>
		/// Period numbers of the report columns, with the newest period at index 0 and older ones
		/// after it. Each period builder resizes or replaces this array, and GetPeriode and
		/// GetPeriodeString read it together with gewensteJaren at the same index.
		/// </summary>
		private int[] gewenstePerioden;
		/// <summary>
		/// Set by RenderReport: -1 for the account-scheme reports, 0 or 1 for a plain copy of the
		/// rows, 2 to group by Parent and 3 to group by Granny in PrepareData.
		/// </summary>
		private int level;
		/// <summary>
		/// True while RenderReport is building a report. A nested call, such as one started by a
		/// handler that fires when RenderReport changes a checkbox, returns at once.
		/// </summary>
		private bool bInRender;

		/// <summary>
		/// Selects one report entry in the tree. The four item fields are only assigned in the main
		/// constructor, so these methods need that constructor. AllesRapport holds the AllesFiscaal
		/// entry, so ShowAllesReport selects the fiscal "all accounts" report.
		/// </summary>
		public void ShowAllesReport() {
			AllesRapport.IsSelected = true;
		}
		public void ShowJournaalReport() {
			JournaalRapport.IsSelected = true;
		}
		public void ShowHerrubReport() {
			HerrubRapport.IsSelected = true;
		}
		public void ShowFiscaalReport() {
			FiscaalRapport.IsSelected = true;
		}
		/// <summary>
		/// Filter value used by PrepareData in its Select on the PLB column. RenderReport sets it
		/// to "B", "P" or "" for each report type. SetDiagramData switches it to "B" for a second
		/// pass and restores it afterwards.
		/// </summary>
		private string PLB = "";

		private TreeViewItem AllesRapport;
		private TreeViewItem JournaalRapport;
		private TreeViewItem HerrubRapport;
		private TreeViewItem FiscaalRapport;

		/// <summary>
		/// Builds the window without data. The criteria panel and both panel buttons are collapsed,
		/// and canHideAndShowCriteria stays false, so all criteria handlers do nothing. A call to
		/// RenderReport returns early because dtPrepared and dtBalans are null.
		/// </summary>
		public frmReportViewer() {
			
			InitializeComponent();

			canHideAndShowCriteria = false;
			iWidth = 0;
			iHeight = 0;

			btnPanelShow.Visibility = Visibility.Collapsed;
			btnPanelHide.Visibility = Visibility.Collapsed;
			ShowCriteria = Visibility.Collapsed;
		}

		/// <summary>
		/// Main constructor. Balans feeds the account-scheme reports and Prepared feeds the
		/// multi-year reports. Jaar and Periode become iJaar and iPeriode, the reference year and
		/// period for every period calculation. Zoekcode identifies the company whose settings and
		/// bb_ tables are queried.
		/// </summary>
		public frmReportViewer(System.Data.DataTable Balans, BB_Library.NewDataSet.MeerJarenBalansDataTable Prepared, 
								string Bedrijfsnaam, string Zoekcode, int Jaar, int Periode, string Gebruiker) {

			InitializeComponent();
			// Enables the criteria handlers and gives the criteria panel its initial size. These
			// values are the same as currentHeight and currentWidth.
			canHideAndShowCriteria = true;
			iWidth = 275;
			iHeight = 60;

			dtRapport.Columns.Add("type", typeof(int));
			dtRapport.Columns.Add("omschrijving", typeof(string));
			// Start with empty arrays so that the later Array.Resize calls always have an array to
			// grow.
			gewenstePerioden = new int[0];
			gewensteJaren = new int[0];

			// Folder nodes get no Tag. Selecting one renders nothing, because
			// tvRapporten_SelectedItemChanged and RenderReport both return when the Tag is null.
			TreeViewItem root = new TreeViewItem();
			TreeViewItem JaarRapportage = new TreeViewItem();
			TreeViewItem PeriodeRapportage = new TreeViewItem();
			TreeViewItem BudgetRapportage = new TreeViewItem();
			TreeViewItem BalansRapporten = new TreeViewItem();
			TreeViewItem WeVRapporten = new TreeViewItem();
			TreeViewItem PeriodeBalansRapporten = new TreeViewItem();
			TreeViewItem PeriodeWeVRapporten = new TreeViewItem();

			// ItemStringFormat marks each node as a "FOLDER" or a "REPORT". The same marker is set
			// on every node below.
			root.Header = "Rapporten saldibalans";
			root.ItemStringFormat = "FOLDER";

			JaarRapportage.Header = "Jaarrapportages";
			JaarRapportage.ItemStringFormat = "FOLDER";

			PeriodeRapportage.Header = "Perioderapportages";
			PeriodeRapportage.ItemStringFormat = "FOLDER";

			BudgetRapportage.Header = "Budgetrapportages";
			BudgetRapportage.ItemStringFormat = "FOLDER";

			BalansRapporten.Header = "Balansrekeningen";
			BalansRapporten.ItemStringFormat = "FOLDER";

			WeVRapporten.Header = "Winst- & verliesrekeningen";
			WeVRapporten.ItemStringFormat = "FOLDER";

			PeriodeBalansRapporten.Header = "Mutatieoverzicht - Balansrekeningen";
			PeriodeBalansRapporten.ItemStringFormat = "FOLDER";

			PeriodeWeVRapporten.Header = "Mutatieoverzicht - Winst- & verliesrekeningen";
			PeriodeWeVRapporten.ItemStringFormat = "FOLDER";

			// Each report node shows the enum's description attribute as its Header and keeps the
			// enum value in its Tag. RenderReport chooses its data path from the Tag, but it sets
			// CurrentRapportType by looking up the Header text, so both must stay in step.
			TreeViewItem itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.Alles);
			itm.Tag = eRapportTypen.Alles;
			itm.ItemStringFormat = "REPORT";
			root.Items.Add(itm);

			// This AllesFiscaal entry is the node kept in AllesRapport.
			itm = new TreeViewItem();	//Fiscaal
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.AllesFiscaal);
			itm.Tag = eRapportTypen.AllesFiscaal;
			itm.ItemStringFormat = "REPORT";
			AllesRapport = itm;
			root.Items.Add(itm);
 
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.ZonderWijzigingen);
			itm.Tag = eRapportTypen.ZonderWijzigingen;
			itm.ItemStringFormat = "REPORT";
			root.Items.Add(itm);
  
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.Journaalposten);
			itm.Tag = eRapportTypen.Journaalposten;
			itm.ItemStringFormat = "REPORT";
			JournaalRapport = itm;
			root.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.Herrubriceringen);
			itm.Tag = eRapportTypen.Herrubriceringen;
			itm.ItemStringFormat = "REPORT";
			HerrubRapport = itm;
			root.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.FiscaleCorrecties);
			itm.Tag = eRapportTypen.FiscaleCorrecties;
			itm.ItemStringFormat = "REPORT";
			FiscaalRapport = itm;
			root.Items.Add(itm);

			// BALANSREKENINGRAPPORTEN
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.BalansSubrubrieken);
			itm.Tag = eRapportTypen.BalansSubrubrieken;
			itm.ItemStringFormat = "REPORT";
			BalansRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.BalansHoofdrubrieken);
			itm.Tag = eRapportTypen.BalansHoofdrubrieken;
			itm.ItemStringFormat = "REPORT";
			BalansRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.BalansUitgebreid);
			itm.Tag = eRapportTypen.BalansUitgebreid;
			itm.ItemStringFormat = "REPORT";
			BalansRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.BalansGecombineerd);
			itm.Tag = eRapportTypen.BalansGecombineerd;
			itm.ItemStringFormat = "REPORT";
			BalansRapporten.Items.Add(itm);


			// The same four variants for the "P" side of the data.
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.WeVSubrubrieken);
			itm.Tag = eRapportTypen.WeVSubrubrieken;
			itm.ItemStringFormat = "REPORT";
			WeVRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.WeVHoofdrubrieken);
			itm.Tag = eRapportTypen.WeVHoofdrubrieken;
			itm.ItemStringFormat = "REPORT";
			WeVRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.WeVUitgebreid);
			itm.Tag = eRapportTypen.WeVUitgebreid;
			itm.ItemStringFormat = "REPORT";
			WeVRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.WeVGecombineerd);
			itm.Tag = eRapportTypen.WeVGecombineerd;
			itm.ItemStringFormat = "REPORT";
			WeVRapporten.Items.Add(itm);


			// All six period entries carry PeriodeBalans as their Tag, so they share one render
			// path. Their Headers differ, and the enum value parsed back from the Header selects
			// the query variant in createQueryForPeriodeRapportages.
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeVenWHoofdrubrieken);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeWeVRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeVenWSubrubrieken);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeWeVRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeVenW);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeWeVRapporten.Items.Add(itm);


			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeBalansHoofdrubrieken);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeBalansRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeBalansSubRubrieken);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeBalansRapporten.Items.Add(itm);

			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.PeriodeBalans);
			itm.Tag = eRapportTypen.PeriodeBalans;
			itm.ItemStringFormat = "REPORT";
			PeriodeBalansRapporten.Items.Add(itm);

			// The budget entry sits in a folder that is only added to the tree when the license
			// check below passes.
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.GerealiseerdBudgetten);
			itm.Tag = eRapportTypen.GerealiseerdBudgetten;
			itm.ItemStringFormat = "REPORT";
			BudgetRapportage.Items.Add(itm);

			// The line diagram is the last item created, so it is the one that itm still refers to
			// when the selection is made further down.
			itm = new TreeViewItem();
			itm.Header = EnumService.DescriptionAttr(eRapportTypen.WnVLijnDiagram);
			itm.Tag = eRapportTypen.WnVLijnDiagram;
			itm.ItemStringFormat = "REPORT";
			JaarRapportage.Items.Add(itm);

			// Nest the sub-folders, then add the top folders to the tree in display order.
			JaarRapportage.Items.Add(BalansRapporten);
			JaarRapportage.Items.Add(WeVRapporten);

			PeriodeRapportage.Items.Add(PeriodeBalansRapporten);
			PeriodeRapportage.Items.Add(PeriodeWeVRapporten);

			tvRapporten.Items.Add(root);
			tvRapporten.Items.Add(JaarRapportage);
			tvRapporten.Items.Add(PeriodeRapportage);

			// The budget folder appears only when the license reports the named module and a
			// positive number of days left. Otherwise it stays out of the tree, and its entry
			// cannot be selected.
			LicentieReader license = new LicentieReader();
			if (license.HasModule("RECBBBUDGET") && license.DaysLeft("RECBBBUDGET") > 0){
				tvRapporten.Items.Add(BudgetRapportage);
			}

			// Expand every folder so that all report entries are visible from the start.
			root.IsExpanded = true;
			JaarRapportage.IsExpanded = true;
			PeriodeRapportage.IsExpanded = true;
			BudgetRapportage.IsExpanded = true;
			BalansRapporten.IsExpanded = true;
			WeVRapporten.IsExpanded = true;
			PeriodeBalansRapporten.IsExpanded = true;
			PeriodeWeVRapporten.IsExpanded = true;

			// Selects the line-diagram entry. dtPrepared and dtBalans are not set until the lines
			// below, so any render this selection triggers stops at the null-data check. The
			// explicit RenderReport call further down draws the report once the data and company
			// settings are in place.
			itm.IsSelected = true;

			// Layout create
			this.Bedrijfsnaam = Bedrijfsnaam;
			// The period text has the form "period - year", for example Periode 3 and Jaar 2024
			// give "3 - 2024". GetDataPeriodeBalans reads the year back from the last four
			// characters of this text.
			this.Periode = Periode.ToString() + " - " + Jaar.ToString();
			this.sGebruiker = Gebruiker;

			sZoekcode = Zoekcode;
			dtBalans = Balans;
			dtPrepared = Prepared;
			iJaar = Jaar;
			iPeriode = Periode;

			// Uses the current culture for the window's language, so bound numbers and dates
			// format the way the user expects.
			this.Language = System.Windows.Markup.XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.Name);

			DB = new DataBase(ConfigService.Current.OdbcConnectionString);
			// Looks up the company's RelatieID in tblNAW by its search code. Single quotes in the
			// code are doubled so they fit inside the SQL literal, a null code becomes empty, and
			// "0" is the fallback. iCompany is then placed directly into every later query.
			this.iCompany = DB.GetValue(@"RelatieID", "tblNAW", string.Format(@"Zoekcode = '{0}'", (sZoekcode ?? "").Replace("'", "''")), "0").ToString();
			DB.GetRecord(string.Format(@"SELECT * FROM Klanten WHERE RelatieID = {0}", iCompany), htKlant);
			// Reporting cycle and period count from the customer record, both defaulting to 12. An
			// AantalPerioden of 53 is replaced by the last week number of iJaar from
			// GetLastWeekOfYear, which is the count that SetData53PeriodenBalans loops over.
			currentVerslagCyclus = Rapportagefuncties.ConvertToVerslagCyclus(misc.Null2Int(htKlant[@"VerslagCyclus"], 12)); 
			AantalPerioden = misc.Null2Int(htKlant[@"AantalPerioden"], 12);
			if (AantalPerioden == 53) {
				AantalPerioden = Rapportagefuncties.GetLastWeekOfYear(iJaar);
			}

			// First real render, with the line-diagram entry selected above. Taal is only assigned
			// after this call; the line diagram does not read Taal.
			RenderReport();
			// Grows gewensteJaren to AantalPerioden + 1 entries. SetData53PeriodenBalans writes
			// gewensteJaren[0..AantalPerioden] without resizing that array itself.
			int[] jaren = gewensteJaren;
			Array.Resize(ref jaren, AantalPerioden + 1);
			gewensteJaren = jaren;
			jaren = gewensteJaren;
			Array.Resize(ref jaren, AantalPerioden + 1);
			gewensteJaren = jaren;
			Taal = ConfigService.Current.GetVariable<string>(_taalSetter, "NL");
		}

		/// <summary>
		/// Builds the rows for the multi-year reports from dtPrepared, using the PLB and level
		/// fields that RenderReport set. Levels up to 1 copy the matching rows. Levels 2 and 3 fold
		/// the rows into one row per Parent or Granny code, summing all FJ, JJ, HJ, BJ and SJ year
		/// columns. Returns null when dtPrepared is missing; callers such as SetDiagramData check
		/// for that.
		/// </summary>
		private DataTable PrepareData() {

			// Nieuwe tabel met juiste rijen en kolommen maken voor het rapport
			if (dtPrepared == null) {
				return null;
			}

			// Clone copies only the schema. The primary key on Bridge lets Rows.Find locate a
			// group row that has already been created.
			System.Data.DataTable dtData = dtPrepared.Clone();
			dtData.PrimaryKey = new DataColumn[] { dtData.Columns["Bridge"] };

			// Keeps only the rows whose PLB column equals the current PLB field, for example "B"
			// for the balance entries.
			BB_Library.NewDataSet.MeerJarenBalansRow[] rows = (BB_Library.NewDataSet.MeerJarenBalansRow[])dtPrepared.Select("PLB = '" + PLB + "'");

			if (level <= 1) {
				foreach (BB_Library.NewDataSet.MeerJarenBalansRow balRow in rows) {
					// RekeningSoort is written on the source row in dtPrepared before it is
					// imported, so the prepared table itself is changed as well.
					balRow.RekeningSoort = Rapportagefuncties.SetRekeningSoort(misc.Null2Int(balRow.Bridge, 0));
					dtData.ImportRow(balRow);
				}
			} else {
				foreach (BB_Library.NewDataSet.MeerJarenBalansRow balRow in rows) {
					BB_Library.NewDataSet.MeerJarenBalansRow drParent;

					// Selecteer ouder (optie parent of granny)
					if (level == 2) {
						drParent = (BB_Library.NewDataSet.MeerJarenBalansRow)dtData.Rows.Find(balRow["Parent"]);
					} else {
						drParent = (BB_Library.NewDataSet.MeerJarenBalansRow)dtData.Rows.Find(balRow["Granny"]);
					}

					// Als ouder niet bestaat dan aanmaken en gegevens overnemmen
					if (drParent == null) {		// Parent bestaat niet, dan toevoegen
						// The first child of a group becomes the group row: every column is copied
						// from it, and the bridge code and description are then replaced by the
						// parent's.
						drParent = (BB_Library.NewDataSet.MeerJarenBalansRow)dtData.NewRow();
						for (int i = 0; i < dtData.Columns.Count; i++)	// Alles in 1 keer kopieren
							drParent[i] = balRow[i];

						// Parent speciaal behandelen (aanpassen bridgecode en omschrijving, rekeningsoort)
						drParent.RekeningSoort = Rapportagefuncties.SetRekeningSoort(misc.Null2Int(balRow.Bridge, 0));
						if (level == 2) {
							drParent.Bridge = balRow.Parent;
							// Keeps the description text after the first " - ". For example "A -
							// B" becomes "B". The parent's code is already in Bridge.
							drParent.OmsBridge = balRow.OmsParent.Substring(balRow.OmsParent.IndexOf(" - ") + 3);
						} else {
							drParent.Bridge = balRow.Granny;
							// An OmsGranny that is null, or so short that the substring start lies
							// past its end, throws; the catch then leaves an empty description.
							try {		// Geen Mooi, maar erg snel
								drParent.OmsBridge = balRow.OmsGranny.Substring(balRow.OmsGranny.IndexOf(" - ") + 3);
							} catch {
								drParent.OmsBridge = "";
							}
						}
						dtData.Rows.Add(drParent);
					} else {	// Parent bestaat
						// Later children only add their 25 year amounts into the group row. All
						// other columns keep the values of the first child.
						drParent.FJ1 += balRow.FJ1;
						drParent.FJ2 += balRow.FJ2;
						drParent.FJ3 += balRow.FJ3;
						drParent.FJ4 += balRow.FJ4;
						drParent.FJ5 += balRow.FJ5;
						drParent.JJ1 += balRow.JJ1;
						drParent.JJ2 += balRow.JJ2;
						drParent.JJ3 += balRow.JJ3;
						drParent.JJ4 += balRow.JJ4;
						drParent.JJ5 += balRow.JJ5;
						drParent.HJ1 += balRow.HJ1;
						drParent.HJ2 += balRow.HJ2;
						drParent.HJ3 += balRow.HJ3;
						drParent.HJ4 += balRow.HJ4;
						drParent.HJ5 += balRow.HJ5;
						drParent.BJ1 += balRow.BJ1;
						drParent.BJ2 += balRow.BJ2;
						drParent.BJ3 += balRow.BJ3;
						drParent.BJ4 += balRow.BJ4;
						drParent.BJ5 += balRow.BJ5;
						drParent.SJ1 += balRow.SJ1;
						drParent.SJ2 += balRow.SJ2;
						drParent.SJ3 += balRow.SJ3;
						drParent.SJ4 += balRow.SJ4;
						drParent.SJ5 += balRow.SJ5;
					}
				}
			}
			return dtData;
		}
		/// <summary>
		/// Produces the table for the multi-year balance reports. With compare checked it adds the
		/// difference, the percentage and a trend icon per row. Otherwise it shifts the SJ amounts
		/// to the right for the selected year option. The null check uses the level field, so
		/// nothing is built while RenderReport has level at -1.
		/// </summary>
		private DataTable SetDataBridgeScheme(int iLevel) {
			if (level < 0) {
				return null;
			}

			// Trend icons are only assigned when PLB is not "B", that is for the "P" reports.
			bool balans = true;
			if (PLB == "B") {
                balans = false;
			}

			DataTable dt1 = this.PrepareData();

			// Compare mode sets Verschil to SJ1 minus SJ2 and Procent to Verschil relative to SJ2.
			// For example SJ1 120 and SJ2 100 give Verschil 20 and Procent 20. An SJ2 of 0 leaves
			// Procent null, and then no icon is chosen.
			if (chkCompare.IsChecked == true) {
				foreach (BB_Library.NewDataSet.MeerJarenBalansRow dr in dt1.Rows) {
					dr.Plaatje = null;
					dr.Verschil = dr.SJ1 - dr.SJ2;
					if (dr.SJ2 == 0) {
						dr.SetProcentNull();
					} else {
						dr.Procent = (dr.Verschil / dr.SJ2) * 100;
					}

					if (balans && !dr.IsProcentNull()) {
						// The icon depends on the account kind that PrepareData set. For "omzet",
						// "kostprijs" and "renteopbrengst" a negative Procent gives the NOK-Down
						// image and anything else gives OK-Up. For "rentekosten" the pair is
						// reversed.
						switch (dr.RekeningSoort) {
							case "omzet":
								if (dr.Procent < 0){ dr.Plaatje = misc.LoadImage("Print-NOK-Down.png");
								} else { dr.Plaatje = misc.LoadImage("Print-OK-Up.png");
								}
								break;
							// The six cost tests are mutually exclusive, because they split on the
							// signs of SJ1, SJ2 and Verschil. Combinations that none of them
							// cover, such as SJ1 and SJ2 both zero or below and equal, keep
							// Plaatje null.
							case "kosten":
								if (dr.SJ1 > 0 && dr.SJ2 > 0 && dr.Verschil >= 0) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Up.png");
								}
								if (dr.SJ1 > 0 && dr.SJ2 > 0 && dr.Verschil < 0) {
									dr.Plaatje = misc.LoadImage("Print-OK-Down.png");
								}
								if (dr.SJ1 <= 0 && dr.SJ2 <= 0 && dr.Verschil > 0 && dr.SJ1 > dr.SJ2) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Up.png");
								}
								if (dr.SJ1 > 0 && dr.SJ2 <= 0 && dr.Verschil > 0) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Up.png");
								}
								if (dr.SJ1 <= 0 && dr.SJ2 <= 0 && dr.Verschil < 0 && dr.SJ1 < dr.SJ2) {
									dr.Plaatje = misc.LoadImage("Print-OK-Down.png");
								}
								if (dr.SJ1 <= 0 && dr.SJ2 > 0 && dr.Verschil < 0) {
									dr.Plaatje = misc.LoadImage("Print-OK-Down.png");
								}
								break;
							case "kostprijs":
								if (dr.Procent < 0) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Down.png");
								} else {
									dr.Plaatje = misc.LoadImage("Print-OK-Up.png");
								}
								break;
							case "renteopbrengst":
								if (dr.Procent < 0) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Down.png");
								} else {
									dr.Plaatje = misc.LoadImage("Print-OK-Up.png");
								}
								break;
							case "rentekosten":
								if (dr.Procent < 0) {
									dr.Plaatje = misc.LoadImage("Print-NOK-Up.png");
								} else {
									dr.Plaatje = misc.LoadImage("Print-OK-Down.png");
								}
								break;
						}
					}
				}
			} else {
				// Without compare, the selected JaarN option keeps the newest N years and moves
				// them into the last N SJ columns, nulling the columns in front. This matches the
				// BJ year headers that SetJarenParms adds.
				foreach (BB_Library.NewDataSet.MeerJarenBalansRow dr in dt1.Rows) {
					// Example for Jaar1: SJ1, the amount for iJaar, moves to SJ5, and SJ1 to SJ4
					// are nulled, so only the last column shows a value.
					if (Jaar1.IsChecked == true) { // jaar vooraf bekeken. 
						dr.SJ5 = dr.SJ1;
						dr.SetSJ1Null();
						dr.SetSJ2Null();
						dr.SetSJ3Null();
						dr.SetSJ4Null();
					}
					// Jaar2: SJ5 gets the iJaar - 1 amount from SJ2 and SJ4 gets the iJaar amount
					// from SJ1. Each source is read before it is overwritten or nulled.
					if (Jaar2.IsChecked == true) {// 2 jaar vooraf bekeken
						dr.SJ5 = dr.SJ2;
						dr.SJ4 = dr.SJ1;
						dr.SetSJ1Null();
						dr.SetSJ2Null();
						dr.SetSJ3Null();
					}
					if (Jaar3.IsChecked == true) {// 3 jaar vooraf bekeken
						dr.SJ5 = dr.SJ3;
						dr.SJ4 = dr.SJ2;
						dr.SJ3 = dr.SJ1;
						dr.SetSJ1Null();
						dr.SetSJ2Null();
					}
					// Jaar4 copies from the highest column downward, so each SJ value is read
					// before the next line overwrites it. With Jaar5 nothing is shifted and all
					// five years stay in place.
					if (Jaar4.IsChecked == true) {// 4 jaar vooraf bekeken.
						dr.SJ5 = dr.SJ4;
						dr.SJ4 = dr.SJ3;
						dr.SJ3 = dr.SJ2;
						dr.SJ2 = dr.SJ1;
						dr.SetSJ1Null();
					}
				}
			}

			// The sort applies only to the default view. AcceptChanges marks the edits above as
			// the current row state before the table goes to the report.
			dt1.DefaultView.Sort = "Bridge Asc";
			dt1.AcceptChanges();

			return dt1;
		}
		/// <summary>
		/// Builds the budget-versus-actual rows for iPeriode of iJaar. One query sums amounts per
		/// bridge code, RBE value, year and period for the four year and period pairs involved. A
		/// second query lists every bridge code with its two parent levels. The figures are then
		/// matched per code, turned from running totals into the change for one period, and
		/// rounded.
		/// </summary>
		private List<BudgetData> SetDataBudgetten() {
			
			// Vraag budgetcijfers op via bb_bridge ipv via Journal + Code
			StringBuilder strBuilder = new StringBuilder(@" 
					SELECT	DISTINCT a.BridgeCode AS SubCode, RBE AS RBE, [Year] AS Year, Period, SUM( b.Amount * b.CurrencyValue ) AS Amount
					FROM	bb_bridge a, bb_balance b
					WHERE	a.journalcode = b.journalcode 
					AND		b.companyid = {0} 
					AND		a.companyid = b.companyid 
					AND		(
									(b.[Year] = {1} AND b.Period = {3} ) 
								OR	(b.[Year] = {1} AND b.Period = {4} )
								OR	(b.[Year] = {2} AND b.Period = {3} )
								OR	(b.[Year] = {2} AND b.Period = {4} )
							) 
					AND     b.RBE IN ( 'R', 'B' )
					AND     b.Recat <> 'F'
					GROUP BY a.BridgeCode, b.RBE, b.[Year], Period");

			DataTable dt = new DataTable();
			// The placeholders become the company, iJaar, iJaar - 1, iPeriode and iPeriode - 1.
			// With iJaar 2024 and iPeriode 5 the query asks for periods 5 and 4 of both 2024 and
			// 2023. For period 1 the previous-period lookups ask for period 0.
			DB.GetData(string.Format(strBuilder.ToString(), iCompany, iJaar, iJaar - 1, iPeriode, iPeriode - 1), dt);

			// Turns the summed rows into typed objects. A code with no amount for a year and
			// period simply has no entry, and the lookups below treat that as 0.
			List<BudgetCijfersData> Cijfers = dt.AsEnumerable().Select(row => new BudgetCijfersData {
				SubCode = row.Field<string>(@"SubCode"),
				RBE = row.Field<string>(@"RBE"),
				Jaar = row.Field<int>(@"Year"),
				Periode = row.Field<int>(@"Period"),
				Bedrag = row.Field<double>(@"Amount")
			}).ToList();

            List<BudgetData> reportData = new List<BudgetData>();

			// Lists each bridge code of the company with its parent group and that group's parent
			// from bb_bridgescheme, all in the language in Taal. Each code becomes one report row,
			// with all figures starting at 0.
			StringBuilder strBuilderD = new StringBuilder(@"
					SELECT	DISTINCT
							c.BridgeCode AS SubCode,  c.Description AS SubCodeDescription, 
							d.BridgeCode AS SubGroep, d.Description AS SubGroepDescription, 
							e.BridgeCode AS Groep,    e.Description AS GroepDescription
					FROM	bb_bridge b, bb_bridgescheme c, bb_bridgescheme d, bb_bridgescheme e
					WHERE	b.bridgecode = c.bridgecode 
					AND		b.companyid = {0} 
					AND		c.LanguageID = '{1}'
					AND		d.bridgecode = c.Parent
					AND		d.LanguageID = c.LanguageID
					AND		e.bridgecode = d.Parent
					AND		e.LanguageID = d.LanguageID");

            DataTable dtD = new DataTable();
            DB.GetData(string.Format(strBuilderD.ToString(), iCompany, Taal), dtD);

			reportData = dtD.AsEnumerable().Select(row => new BudgetData {
				SubCode               = row.Field<string>(@"SubCode"),
                SubCodeOmschrijving   = row.Field<string>(@"SubCodeDescription"),
                SubGroep              = row.Field<string>(@"SubGroep"),
                SubGroepOmschrijving  = row.Field<string>(@"SubGroepDescription"),
                Groep                 = row.Field<string>(@"Groep"),
                GroepOmschrijving     = row.Field<string>(@"GroepDescription"),
				Budget                = 0,
				CumBudget             = 0,
				CumGerealiseerd       = 0,
                CumGerealiseerdMin1   = 0,
				Gerealiseerd          = 0,
                GerealiseerdMin1      = 0,
				CumProcent            = 0,
				CumVerschil           = 0,
				Procent               = 0,
				Verschil              = 0
			}).ToList();

			foreach (BudgetData budgetRow in reportData) {
				// Finds, per code, the "R" and "B" totals for the current period, the previous
				// period and the same period a year earlier. FirstOrDefault gives null when a
				// combination has no amount.
				BudgetCijfersData cumCijfersRow = Cijfers.Where(f => f.Jaar == iJaar && f.Periode == iPeriode && f.RBE == "R" && f.SubCode == budgetRow.SubCode)
																							.FirstOrDefault();
                BudgetCijfersData cumCijfersVorigePeriode = Cijfers.Where(f => f.Jaar == iJaar && f.Periode == iPeriode - 1 && f.RBE == "R" && f.SubCode == budgetRow.SubCode)
                                                                                    .FirstOrDefault();
                BudgetCijfersData cumCijfersPrevJaar = Cijfers.Where(f => f.Jaar == iJaar - 1 && f.Periode == iPeriode && f.RBE == "R" && f.SubCode == budgetRow.SubCode)
                                                                                .FirstOrDefault();
                BudgetCijfersData cumCijfersBudget = Cijfers.Where(f => f.Jaar == iJaar && f.Periode == iPeriode && f.RBE == "B" && f.SubCode == budgetRow.SubCode)
                                                                                .FirstOrDefault();
                BudgetCijfersData cumCijfersBudgetVorigePeriode = Cijfers.Where(f => f.Jaar == iJaar && f.Periode == iPeriode - 1 && f.RBE == "B" && f.SubCode == budgetRow.SubCode)
                                                                                        .FirstOrDefault();
                BudgetCijfersData cumCijfersBudgetPrevJaar = Cijfers.Where(f => f.Jaar == iJaar - 1 && f.Periode == iPeriode && f.RBE == "B" && f.SubCode == budgetRow.SubCode)
                                                                                       .FirstOrDefault();

                // Budget is the change in the "B" total since the previous period. For example a
                // cumulative budget of 1200 now and 1000 before gives 200. CumBudget keeps the
                // 1200.
                budgetRow.Budget = (cumCijfersBudget != null ? cumCijfersBudget.Bedrag ?? 0 : 0) - (cumCijfersBudgetVorigePeriode != null ? cumCijfersBudgetVorigePeriode.Bedrag ?? 0 : 0);
                budgetRow.CumBudget = (cumCijfersBudget != null ? cumCijfersBudget.Bedrag ?? 0 : 0);
                budgetRow.CumGerealiseerd = (cumCijfersRow != null ? cumCijfersRow.Bedrag ?? 0 : 0);
                budgetRow.CumGerealiseerdMin1 = (cumCijfersPrevJaar != null ? cumCijfersPrevJaar.Bedrag ?? 0 : 0);
                // Gerealiseerd follows the same rule on the "R" totals: 500 now and 350 in the
                // previous period give 150. GerealiseerdMin1 repeats this for the same two periods
                // one year earlier.
                budgetRow.Gerealiseerd = (cumCijfersRow != null ? cumCijfersRow.Bedrag ?? 0 : 0) - (cumCijfersVorigePeriode != null ? cumCijfersVorigePeriode.Bedrag ?? 0 : 0);
                budgetRow.GerealiseerdMin1 = (cumCijfersPrevJaar != null ? cumCijfersPrevJaar.Bedrag ?? 0 : 0) - (Cijfers.Where(f => f.Jaar == iJaar - 1 && f.Periode == iPeriode - 1 && f.RBE == "R" && f.SubCode == budgetRow.SubCode).Select(f => f.Bedrag).FirstOrDefault() ?? 0);

                // Differences run budget minus actual, and percentages are taken against the
                // actual figure. For example Budget 200 and Gerealiseerd 150 give Verschil 50 and
                // Procent 33.3, which the rounding below makes 33. An actual of 0 leaves the
                // percentage null.
                budgetRow.CumVerschil   = budgetRow.CumBudget - budgetRow.CumGerealiseerd;
                budgetRow.CumProcent    = budgetRow.CumGerealiseerd != null && budgetRow.CumGerealiseerd != 0 ? ((budgetRow.CumVerschil) / (budgetRow.CumGerealiseerd)) * 100 : (double?)null;
                budgetRow.Verschil      = budgetRow.Budget - budgetRow.Gerealiseerd;
                budgetRow.Procent       = budgetRow.Gerealiseerd != null && budgetRow.Gerealiseerd != 0 ? ((budgetRow.Verschil) / (budgetRow.Gerealiseerd)) * 100 : (double?)null;

                if (budgetRow.CumProcent == double.NaN) { budgetRow.CumProcent = null; }
                if (budgetRow.Procent == double.NaN) { budgetRow.Procent = null; }
                // A percentage that is infinite is set to null, so the report does not show
                // infinity.
                if (double.IsInfinity(budgetRow.CumProcent.GetValueOrDefault())) { budgetRow.CumProcent = null; }
                if (double.IsInfinity(budgetRow.Procent.GetValueOrDefault())) { budgetRow.Procent = null; }

				// Every figure is rounded to whole units. GetValueOrDefault turns a null figure
				// into 0 before rounding.
				budgetRow.Budget                = Math.Round(budgetRow.Budget.GetValueOrDefault(), 0);
				budgetRow.CumBudget             = Math.Round(budgetRow.CumBudget.GetValueOrDefault(), 0);
				budgetRow.CumGerealiseerd       = Math.Round(budgetRow.CumGerealiseerd.GetValueOrDefault(), 0);
				budgetRow.CumGerealiseerdMin1   = Math.Round(budgetRow.CumGerealiseerdMin1.GetValueOrDefault(), 0);
				budgetRow.Gerealiseerd          = Math.Round(budgetRow.Gerealiseerd.GetValueOrDefault(), 0);
				budgetRow.GerealiseerdMin1      = Math.Round(budgetRow.GerealiseerdMin1.GetValueOrDefault(), 0);
				budgetRow.CumVerschil           = Math.Round(budgetRow.CumVerschil.GetValueOrDefault(), 0);
				budgetRow.CumProcent            = Math.Round(budgetRow.CumProcent.GetValueOrDefault(), 0);
				budgetRow.Verschil              = Math.Round(budgetRow.Verschil.GetValueOrDefault(), 0);
				budgetRow.Procent               = Math.Round(budgetRow.Procent.GetValueOrDefault(), 0);

			}

			return reportData;
		}
		/// <summary>
		/// Builds the week-based period report for years with 52 or more periods. It first lists
		/// the AantalPerioden + 1 year and period pairs going back from iPeriode of iJaar, fetches
		/// all amounts in that range into a matrix keyed by code, and turns each row's running
		/// totals into period amounts. The extra oldest entry serves only as the base for the first
		/// difference and is dropped. The amounts then go into the fixed Bedrag53..Bedrag01 fields.
		/// </summary>
		private List<Balans53PeriodenData> SetData53PeriodenBalans() {

			// Nieuwe tabel met juiste rijen en kolommen maken voor het rapport
			BB_Library.NewDataSet.PeriodeBalansDataTable dtData = new BB_Library.NewDataSet.PeriodeBalansDataTable();

			DataMatrix woDM = new DataMatrix();

			int currentJaar = iJaar;
			int currentPeriode = iPeriode;
			// gewenstePerioden is resized here, but gewensteJaren relies on the main constructor
			// having grown it to the same AantalPerioden + 1 length.
			Array.Resize(ref gewenstePerioden,AantalPerioden + 1);

			for (int i = 0; i <= AantalPerioden; i++) {
				gewenstePerioden[i] = currentPeriode;
				gewensteJaren[i] = currentJaar;
				switch (currentVerslagCyclus) {
					case VerslagCyclus.jaar:
						// A yearly cycle subtracts 53, so for any period up to 53 the next step
						// goes back one year and starts again at that year's last week.
						currentPeriode = currentPeriode - 53;
						break;
					case VerslagCyclus.kwartaal:
						// A quarterly cycle steps back 13 weeks, or 14 when the reference period
						// is week 53.
						currentPeriode = currentPeriode - (iPeriode == 53 ? 14 : 13);
						break;
					case VerslagCyclus.week:
						currentPeriode = currentPeriode - 1;
						break;
				}
				// Crossing into an earlier year restarts at the last week that GetLastWeekOfYear
				// gives for it. For example a weekly cycle from week 2 of 2024 gives 2024-02,
				// 2024-01 and then the last week of 2023.
				if (currentPeriode <= 0) {
					currentJaar--;
					currentPeriode = Rapportagefuncties.GetLastWeekOfYear(currentJaar);
				}
			}

			// The query range runs from the oldest entry to the newest, both written as year * 100
			// + period. For example 202302 up to 202403.
			int beginPeriode = GetPeriode(AantalPerioden);
			int endPeriode = GetPeriode(0);

			DataTable dt = new DataTable();

			string strQuery = createQueryForPeriodeRapportages();
			strQuery = string.Format(strQuery, iCompany, beginPeriode, endPeriode, "NL");

			DB.GetData(strQuery.ToString(), dt);
			// Fills a matrix with one row per bridge code and one column per year * 100 + period
			// key, plus an Omschrijving column holding the description.
			foreach (DataRow dr in dt.Rows) {
				string code = misc.Null2String(dr["BridgeCode"], "");
				int jaar = (misc.Null2Int(dr["Jaar"], iJaar) * 100) + misc.Null2Int(dr["Periode"], iPeriode);
				double bedrag = misc.Null2Double(dr["Amount"], 0);

				// A new code first gets a zero in every expected column, so periods without
				// amounts read as 0 instead of being missing.
				if (!woDM.ContainsRow(code)) {
					for (int j = 0; j < gewenstePerioden.Length; j++)	// Kolommen toevoegen
					{
						int tmpPeriode = GetPeriode(j);
						woDM[code, tmpPeriode] = 0;
					}
				}
				woDM[code, "Omschrijving"] = misc.Null2String(dr["Description"], "");
				woDM[code, jaar] = bedrag;
			}
			bool first = true;
			object key = "";
			List<Balans53PeriodenDataList> dataLists = new List<Balans53PeriodenDataList>();
			// Walks the matrix rows. The first call passes true to start at the first row key, and
			// the loop ends when no key is returned.
			while ((key = woDM.NextRowKey(first)) != null) {
				first = false;
				string rowKey = key.ToString();

				Balans53PeriodenDataList tmpRow = new Balans53PeriodenDataList();
				tmpRow.RekeningNummer = rowKey;
				tmpRow.Omschrijving = misc.Null2String(woDM[rowKey, "Omschrijving"], "");
				tmpRow.BedragenList = new List<PeriodeBedragen>();
				// Builds one entry per expected column, newest first, with the amount rounded to
				// two decimals.
				for (int i = 0; i < gewenstePerioden.Length; i++) {
					PeriodeBedragen bedragRow = new PeriodeBedragen();
					bedragRow.jaar = gewensteJaren[i];
					bedragRow.periode = gewenstePerioden[i];
					bedragRow.bedrag = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(i)], 0), 2);
					tmpRow.BedragenList.Add(bedragRow);
				}

				// For every cycle except the yearly one, each entry minus the next older one gives
				// the amount of that period alone. For example running totals of 900 and 700 give
				// 200. The loop runs from newest to oldest, so it always subtracts an entry that
				// has not been changed yet.
				if (currentVerslagCyclus != VerslagCyclus.jaar) {
					for (int i = 0; i < tmpRow.BedragenList.Count - 1; i++) {
						tmpRow.BedragenList[i].bedrag -= tmpRow.BedragenList[i + 1].bedrag;
					}
				}
				// Drops the oldest entry, which served only as the base for the last difference.
				tmpRow.BedragenList.Remove(tmpRow.BedragenList[tmpRow.BedragenList.Count - 1]);

				dataLists.Add(tmpRow);
			}

			List<Balans53PeriodenData> reportData = new List<Balans53PeriodenData>();

			foreach (Balans53PeriodenDataList tmpRow in dataLists) {
				Balans53PeriodenData periodRow = new Balans53PeriodenData{
					RekeningNummer = tmpRow.RekeningNummer,
					Omschrijving = tmpRow.Omschrijving
				};
				// In a 53-week year the newest amount goes into Bedrag53 and the offset moves
				// every later field one entry further. Otherwise the newest amount lands in
				// Bedrag52. Zero amounts become null so the report shows an empty cell.
				int offset = 0;
				int goOffset(int index) { return index + offset; }
				if (AantalPerioden == 53) {
					periodRow.Bedrag53 = tmpRow.BedragenList[0].bedrag != 0 ? (double?)tmpRow.BedragenList[0].bedrag : null;
					offset++;
				} else {
					periodRow.Bedrag52 = tmpRow.BedragenList[0].bedrag != 0 ? (double?)tmpRow.BedragenList[0].bedrag : null;
				}
				// The comparisons rely on the enum order: the yearly cycle fills only the newest
				// field, the quarterly cycle also fills Bedrag51 to Bedrag49, and any cycle
				// ordered after kwartaal fills all fields down to Bedrag01.
				if (currentVerslagCyclus > VerslagCyclus.jaar) {
					if (AantalPerioden == 53) {
						periodRow.Bedrag52 = tmpRow.BedragenList[goOffset(0)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(0)].bedrag : null;
					}
					periodRow.Bedrag51 = tmpRow.BedragenList[goOffset(1)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(1)].bedrag : null;
					periodRow.Bedrag50 = tmpRow.BedragenList[goOffset(2)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(2)].bedrag : null;
					periodRow.Bedrag49 = tmpRow.BedragenList[goOffset(3)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(3)].bedrag : null;
					if (currentVerslagCyclus > VerslagCyclus.kwartaal) {

						periodRow.Bedrag48 = tmpRow.BedragenList[goOffset(4)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(4)].bedrag : null;
						periodRow.Bedrag47 = tmpRow.BedragenList[goOffset(5)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(5)].bedrag : null;
						periodRow.Bedrag46 = tmpRow.BedragenList[goOffset(6)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(6)].bedrag : null;
						periodRow.Bedrag45 = tmpRow.BedragenList[goOffset(7)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(7)].bedrag : null;
						periodRow.Bedrag44 = tmpRow.BedragenList[goOffset(8)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(8)].bedrag : null;
						periodRow.Bedrag43 = tmpRow.BedragenList[goOffset(9)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(9)].bedrag : null;

						periodRow.Bedrag42 = tmpRow.BedragenList[goOffset(10)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(10)].bedrag : null;
						periodRow.Bedrag41 = tmpRow.BedragenList[goOffset(11)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(11)].bedrag : null;
						periodRow.Bedrag40 = tmpRow.BedragenList[goOffset(12)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(12)].bedrag : null;
						periodRow.Bedrag39 = tmpRow.BedragenList[goOffset(13)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(13)].bedrag : null;
						periodRow.Bedrag38 = tmpRow.BedragenList[goOffset(14)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(14)].bedrag : null;
						periodRow.Bedrag37 = tmpRow.BedragenList[goOffset(15)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(15)].bedrag : null;

						periodRow.Bedrag36 = tmpRow.BedragenList[goOffset(16)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(16)].bedrag : null;
						periodRow.Bedrag35 = tmpRow.BedragenList[goOffset(17)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(17)].bedrag : null;
						periodRow.Bedrag34 = tmpRow.BedragenList[goOffset(18)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(18)].bedrag : null;
						periodRow.Bedrag33 = tmpRow.BedragenList[goOffset(19)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(19)].bedrag : null;
						periodRow.Bedrag32 = tmpRow.BedragenList[goOffset(20)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(20)].bedrag : null;
						periodRow.Bedrag31 = tmpRow.BedragenList[goOffset(21)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(21)].bedrag : null;

						periodRow.Bedrag30 = tmpRow.BedragenList[goOffset(22)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(22)].bedrag : null;
						periodRow.Bedrag29 = tmpRow.BedragenList[goOffset(23)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(23)].bedrag : null;
						periodRow.Bedrag28 = tmpRow.BedragenList[goOffset(24)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(24)].bedrag : null;
						periodRow.Bedrag27 = tmpRow.BedragenList[goOffset(25)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(25)].bedrag : null;
						periodRow.Bedrag26 = tmpRow.BedragenList[goOffset(26)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(26)].bedrag : null;
						periodRow.Bedrag25 = tmpRow.BedragenList[goOffset(27)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(27)].bedrag : null;

						periodRow.Bedrag24 = tmpRow.BedragenList[goOffset(28)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(28)].bedrag : null;
						periodRow.Bedrag23 = tmpRow.BedragenList[goOffset(29)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(29)].bedrag : null;
						periodRow.Bedrag22 = tmpRow.BedragenList[goOffset(30)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(30)].bedrag : null;
						periodRow.Bedrag21 = tmpRow.BedragenList[goOffset(31)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(31)].bedrag : null;
						periodRow.Bedrag20 = tmpRow.BedragenList[goOffset(32)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(32)].bedrag : null;
						periodRow.Bedrag19 = tmpRow.BedragenList[goOffset(33)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(33)].bedrag : null;

						periodRow.Bedrag18 = tmpRow.BedragenList[goOffset(34)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(34)].bedrag : null;
						periodRow.Bedrag17 = tmpRow.BedragenList[goOffset(35)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(35)].bedrag : null;
						periodRow.Bedrag16 = tmpRow.BedragenList[goOffset(36)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(36)].bedrag : null;
						periodRow.Bedrag15 = tmpRow.BedragenList[goOffset(37)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(37)].bedrag : null;
						periodRow.Bedrag14 = tmpRow.BedragenList[goOffset(38)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(38)].bedrag : null;
						periodRow.Bedrag13 = tmpRow.BedragenList[goOffset(39)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(39)].bedrag : null;

						periodRow.Bedrag12 = tmpRow.BedragenList[goOffset(40)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(40)].bedrag : null;
						periodRow.Bedrag11 = tmpRow.BedragenList[goOffset(41)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(41)].bedrag : null;
						periodRow.Bedrag10 = tmpRow.BedragenList[goOffset(42)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(42)].bedrag : null;
						periodRow.Bedrag09 = tmpRow.BedragenList[goOffset(43)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(43)].bedrag : null;
						periodRow.Bedrag08 = tmpRow.BedragenList[goOffset(44)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(44)].bedrag : null;
						periodRow.Bedrag07 = tmpRow.BedragenList[goOffset(45)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(45)].bedrag : null;

						periodRow.Bedrag06 = tmpRow.BedragenList[goOffset(46)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(46)].bedrag : null;
						periodRow.Bedrag05 = tmpRow.BedragenList[goOffset(47)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(47)].bedrag : null;
						periodRow.Bedrag04 = tmpRow.BedragenList[goOffset(48)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(48)].bedrag : null;
						periodRow.Bedrag03 = tmpRow.BedragenList[goOffset(49)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(49)].bedrag : null;
						periodRow.Bedrag02 = tmpRow.BedragenList[goOffset(50)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(50)].bedrag : null;
						periodRow.Bedrag01 = tmpRow.BedragenList[goOffset(51)].bedrag != 0 ? (double?)tmpRow.BedragenList[goOffset(51)].bedrag : null;
					}
				}

				reportData.Add(periodRow);
			}
			return reportData;
		}
		/// <summary>
		/// Builds the period report for the yearly, four-weekly and weekly cycles when a year has
		/// fewer than 52 periods. The number of columns, (int)currentVerslagCyclus + 2, comes from
		/// the enum value. The steps are the same as in SetData53PeriodenBalans: list the year and
		/// period pairs, read amounts into a matrix, and spread them over the Periode columns as
		/// changes per period. Rows whose columns are all zero or null are not added.
		/// </summary>
		private BB_Library.NewDataSet.PeriodeBalansDataTable SetDataPeriodeBalansNew() {

			// Nieuwe tabel met juiste rijen en kolommen maken voor het rapport
			BB_Library.NewDataSet.PeriodeBalansDataTable dtData = new BB_Library.NewDataSet.PeriodeBalansDataTable();

			DataMatrix woDM = new DataMatrix();

			// Both arrays are resized to the column count before the loop writes into them.
			Array.Resize(ref gewenstePerioden,(int)currentVerslagCyclus + 2);
			int[] jaren = gewensteJaren;
			Array.Resize(ref jaren,(int)currentVerslagCyclus + 2);
			gewensteJaren = jaren;

			int currentJaar = iJaar;
			int currentPeriode = iPeriode;

			// Steps back from iPeriode of iJaar: 12 periods at a time for a yearly cycle, 3 for
			// quarterly, and 1 for monthly and four-weekly. Cycles without a case here keep the
			// same period number at every step.
			for (int i = 0; i <= (int)currentVerslagCyclus + 1; i++) {
				gewenstePerioden[i] = currentPeriode;
				gewensteJaren[i] = currentJaar;
				switch (currentVerslagCyclus) {
					case VerslagCyclus.jaar:
						currentPeriode = currentPeriode - 12;
						break;
					case VerslagCyclus.kwartaal:
						currentPeriode = currentPeriode - 3;
						break;
					case VerslagCyclus.maand:
						currentPeriode--;
						break;
					case VerslagCyclus.per4weken:
						currentPeriode--;
						break;
				}
				// Going back before period 1 restarts at 13 for the four-weekly cycle and at 12
				// for the others, in the previous year. For example four-weekly from period 1 of
				// 2024 gives 2024-01 and then 2023-13.
				if (currentPeriode <= 0) {
					currentPeriode = currentVerslagCyclus == VerslagCyclus.per4weken ? 13 : 12;
					currentJaar--;
				}
			}

			// The range runs from the oldest listed entry to the newest, both as year * 100 +
			// period.
			int beginPeriode = GetPeriode((int)currentVerslagCyclus);
			int endPeriode = GetPeriode(0);

			DataTable dt = new DataTable();

			string strQuery = createQueryForPeriodeRapportages();
			// Only {0} to {2} are used in the query: company, begin and end.
			strQuery = string.Format(strQuery, iCompany, beginPeriode, endPeriode);

			DB.GetData(strQuery.ToString(), dt);
			foreach (DataRow dr in dt.Rows) {
				string code = misc.Null2String(dr["BridgeCode"], "");
				int jaar = (misc.Null2Int(dr["Jaar"], iJaar) * 100) + misc.Null2Int(dr["Periode"], iPeriode);
				double bedrag = misc.Null2Double(dr["Amount"], 0);

				if (!woDM.ContainsRow(code)) {
					for (int j = 0; j < gewenstePerioden.Length; j++)	// Kolommen toevoegen
					{
						int tmpPeriode = GetPeriode(j);
						woDM[code, tmpPeriode] = 0;
					}
				}
				woDM[code, "Omschrijving"] = misc.Null2String(dr["Description"], "");
				woDM[code, jaar] = bedrag;
			}
			bool first = true;
			object key = "";
			while ((key = woDM.NextRowKey(first)) != null) {
				first = false;
				string rowKey = key.ToString();

				BB_Library.NewDataSet.PeriodeBalansRow woDR = dtData.NewPeriodeBalansRow();
				woDR.Bridge = rowKey;
				woDR.OmsBridge = misc.Null2String(woDM[rowKey, "Omschrijving"], "");
				woDR.Granny = "";
				woDR.Parent = "";
				woDR.OmsGranny = "";
				woDR.OmsParent = "";

				// All columns start as null, so a column that the cycle does not fill stays empty
				// in the report and is skipped by the non-zero test below.
				woDR.SetPeriode0Null();
				woDR.SetPeriode1Null();
				woDR.SetPeriode2Null();
				woDR.SetPeriode3Null();
				woDR.SetPeriode4Null();
				woDR.SetPeriode5Null();
				woDR.SetPeriode6Null();
				woDR.SetPeriode7Null();
				woDR.SetPeriode8Null();
				woDR.SetPeriode9Null();
				woDR.SetPeriode10Null();
				woDR.SetPeriode11Null();
				woDR.SetPeriode12Null();
				woDR.SetPeriode13Null();

				switch (currentVerslagCyclus) {
					case VerslagCyclus.jaar: {
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						break;
					}
					// Quarterly: Periode5 holds the newest entry and Periode0 the oldest, which
					// serves as the base.
					case VerslagCyclus.kwartaal: {
						woDR.Periode5 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						woDR.Periode4 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(1)], 0), 2);
						woDR.Periode3 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(2)], 0), 2);
						woDR.Periode2 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(3)], 0), 2);
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(4)], 0), 2);
						woDR.Periode0 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(5)], 0), 2);
						// Each of these blocks looks from its own column down to the first
						// non-zero column below it and subtracts that one. The blocks run from
						// Periode5 down to Periode2, so every subtraction reads a lower column
						// that has not been changed yet. A column of 0 becomes minus the value
						// found.
						if (woDR.Periode5 == 0) {
							if (woDR.Periode4 == 0) {
								if (woDR.Periode3 == 0) {
									if (woDR.Periode2 == 0) {
										if (woDR.Periode1 != 0) {
											woDR.Periode5 -= woDR.Periode1;
										}
									} else {
										woDR.Periode5 -= woDR.Periode1;
									}
								} else {
									woDR.Periode5 -= woDR.Periode2;
								}
							} else {
								woDR.Periode5 -= woDR.Periode3;
							}
						} else {
							woDR.Periode5 -= woDR.Periode4;
						}
						if (woDR.Periode4 == 0) {
							if (woDR.Periode3 == 0) {
								if (woDR.Periode2 == 0) {
									if (woDR.Periode1 != 0) {
										woDR.Periode4 -= woDR.Periode1;
									}
								} else {
									woDR.Periode4 -= woDR.Periode1;
								}
							} else {
								woDR.Periode4 -= woDR.Periode2;
							}
						} else {
							woDR.Periode4 -= woDR.Periode3;
						}
						if (woDR.Periode3 == 0) {
							if (woDR.Periode2 == 0) {
								if (woDR.Periode1 != 0) {
									woDR.Periode3 -= woDR.Periode1;
								}
							} else {
								woDR.Periode3 -= woDR.Periode1;
							}
						} else {
							woDR.Periode3 -= woDR.Periode2;
						}
						if (woDR.Periode2 == 0) {
							if (woDR.Periode1 != 0) {
								woDR.Periode2 -= woDR.Periode1;
							}
						} else {
							woDR.Periode2 -= woDR.Periode1;
						}
						break;
					}
					// Monthly: Periode12 holds the newest entry and Periode0 the thirteenth,
					// oldest one, which serves only as the base for Periode1.
					case VerslagCyclus.maand: {
						woDR.Periode12 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						woDR.Periode11 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(1)], 0), 2);
						woDR.Periode10 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(2)], 0), 2);
						woDR.Periode9 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(3)], 0), 2);
						woDR.Periode8 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(4)], 0), 2);
						woDR.Periode7 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(5)], 0), 2);
						woDR.Periode6 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(6)], 0), 2);
						woDR.Periode5 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(7)], 0), 2);
						woDR.Periode4 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(8)], 0), 2);
						woDR.Periode3 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(9)], 0), 2);
						woDR.Periode2 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(10)], 0), 2);
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(11)], 0), 2);
						woDR.Periode0 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(12)], 0), 2);
						// When the oldest entry is period 12, its value is set to 0, so Periode1
						// keeps its own amount instead of a difference.
						if (gewenstePerioden[12] == 12) {
							woDR.Periode0 = 0;
						}
						// Newest column first, so each line subtracts a column that has not been
						// changed yet. For example 250 in Periode12 and 100 in Periode11 give 150
						// in Periode12.
						woDR.Periode12 -= woDR.Periode11;
						woDR.Periode11 -= woDR.Periode10;
						woDR.Periode10 -= woDR.Periode9;
						woDR.Periode9 -= woDR.Periode8;
						woDR.Periode8 -= woDR.Periode7;
						woDR.Periode7 -= woDR.Periode6;
						woDR.Periode6 -= woDR.Periode5;
						woDR.Periode5 -= woDR.Periode4;
						woDR.Periode4 -= woDR.Periode3;
						woDR.Periode3 -= woDR.Periode2;
						woDR.Periode2 -= woDR.Periode1;
						woDR.Periode1 -= woDR.Periode0;
						break;
					}
					// Four-weekly: the same steps over 14 entries, with Periode13 newest and
					// Periode0 as the base.
					case VerslagCyclus.per4weken: {
						woDR.Periode13 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						woDR.Periode12 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(1)], 0), 2);
						woDR.Periode11 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(2)], 0), 2);
						woDR.Periode10 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(3)], 0), 2);
						woDR.Periode9 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(4)], 0), 2);
						woDR.Periode8 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(5)], 0), 2);
						woDR.Periode7 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(6)], 0), 2);
						woDR.Periode6 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(7)], 0), 2);
						woDR.Periode5 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(8)], 0), 2);
						woDR.Periode4 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(9)], 0), 2);
						woDR.Periode3 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(10)], 0), 2);
						woDR.Periode2 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(11)], 0), 2);
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(12)], 0), 2);
						woDR.Periode0 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(13)], 0), 2);
						// When the oldest entry is period 13, the base is set to 0, so Periode1
						// keeps its full amount.
						if (gewenstePerioden[13] == 13) {
							woDR.Periode0 = 0;
						}
						woDR.Periode13 -= woDR.Periode12;
						woDR.Periode12 -= woDR.Periode11;
						woDR.Periode11 -= woDR.Periode10;
						woDR.Periode10 -= woDR.Periode9;
						woDR.Periode9 -= woDR.Periode8;
						woDR.Periode8 -= woDR.Periode7;
						woDR.Periode7 -= woDR.Periode6;
						woDR.Periode6 -= woDR.Periode5;
						woDR.Periode5 -= woDR.Periode4;
						woDR.Periode4 -= woDR.Periode3;
						woDR.Periode3 -= woDR.Periode2;
						woDR.Periode2 -= woDR.Periode1;
						woDR.Periode1 -= woDR.Periode0;
						break;
					}
				}

				// A row is added only when at least one column is non-null and non-zero after the
				// subtractions.
				if ((!woDR.IsPeriode0Null() && woDR.Periode0 != 0) ||
					(!woDR.IsPeriode1Null() && woDR.Periode1 != 0) ||
					(!woDR.IsPeriode2Null() && woDR.Periode2 != 0) ||
					(!woDR.IsPeriode3Null() && woDR.Periode3 != 0) ||
					(!woDR.IsPeriode4Null() && woDR.Periode4 != 0) ||
					(!woDR.IsPeriode5Null() && woDR.Periode5 != 0) ||
					(!woDR.IsPeriode6Null() && woDR.Periode6 != 0) ||
					(!woDR.IsPeriode7Null() && woDR.Periode7 != 0) ||
					(!woDR.IsPeriode8Null() && woDR.Periode8 != 0) ||
					(!woDR.IsPeriode9Null() && woDR.Periode9 != 0) ||
					(!woDR.IsPeriode10Null() && woDR.Periode10 != 0) ||
					(!woDR.IsPeriode11Null() && woDR.Periode11 != 0) ||
					(!woDR.IsPeriode12Null() && woDR.Periode12 != 0) ||
					(!woDR.IsPeriode13Null() && woDR.Periode13 != 0)) {
					dtData.AddPeriodeBalansRow(woDR);
				}
			}

			return dtData;
		}
		/// <summary>
		/// Builds the SQL for the period reports as a format string, with {0} for the company and
		/// {1} and {2} for the range written as year * 100 + period. The SELECT and GROUP BY
		/// variants depend on CurrentRapportType, so the caller must have set it, which
		/// RenderReport does from the tree header. Descriptions come from the 'NL' rows of
		/// bb_bridgescheme.
		/// </summary>
		private string createQueryForPeriodeRapportages() {

			// Create Query based on selection
			string strQuery = "";

			// A table expression that maps months 1 to 12 to quarters. It is joined on period, so
			// a period above 12 gets a null Quarter.
			strQuery += @"
WITH MonthsToQuarters as(
    (SELECT 1 AS Month, 1 AS Quarter) UNION
    (SELECT 2 AS Month, 1 AS Quarter) UNION
    (SELECT 3 AS Month, 1 AS Quarter) UNION
    (SELECT 4 AS Month, 2 AS Quarter) UNION
    (SELECT 5 AS Month, 2 AS Quarter) UNION
    (SELECT 6 AS Month, 2 AS Quarter) UNION
    (SELECT 7 AS Month, 3 AS Quarter) UNION
    (SELECT 8 AS Month, 3 AS Quarter) UNION
    (SELECT 9 AS Month, 3 AS Quarter) UNION
    (SELECT 10 AS Month, 4 AS Quarter) UNION
    (SELECT 11 AS Month, 4 AS Quarter) UNION
    (SELECT 12 AS Month, 4 AS Quarter) 
)
";

			switch (this.CurrentRapportType) {
				case eRapportTypen.WeVSubrubrieken:
				case eRapportTypen.PeriodeVenWSubrubrieken:
				case eRapportTypen.PeriodeBalansSubRubrieken:
					// Sub-level variant: amounts are rolled up to the parent of each bridge code
					// (Level2) and summed per year and period.
					strQuery += @"
SELECT Level2.BridgeCode, Level2.Description, bb_balance.[Year] as Jaar, bb_balance.[Period] as Periode, sum(bb_balance.Amount) as Amount, Q.Quarter
FROM bb_balance
    LEFT JOIN bb_bridge ON(bb_balance.JournalCode = bb_bridge.JournalCode AND bb_balance.CompanyID = bb_bridge.CompanyID)
    LEFT JOIN bb_bridgescheme ON (bb_bridgescheme.BridgeCode = bb_bridge.BridgeCode AND bb_bridgescheme.LanguageID = 'NL')
	LEFT JOIN bb_bridgescheme AS Level2 ON (bb_bridgescheme.Parent = Level2.BridgeCode AND Level2.LanguageID = 'NL')
    LEFT JOIN MonthsToQuarters AS Q ON bb_Balance.Period = Q.Month 
WHERE 
 bb_balance.CompanyID = {0}
AND bb_balance.RBE = 'R'
AND(bb_balance.[Year] * 100) + bb_balance.period between {1} AND {2}
"; break;
				case eRapportTypen.WeVHoofdrubrieken:
				case eRapportTypen.PeriodeBalansHoofdrubrieken:
					// Top-level variant: rolls up one more step, to the parent of the parent
					// (Level3).
					strQuery += @"
SELECT Level3.BridgeCode, Level3.Description, bb_balance.[Year] as Jaar, bb_balance.[Period] as Periode, sum(bb_balance.Amount) as Amount, Q.Quarter 
FROM bb_balance
    LEFT JOIN bb_bridge ON(bb_balance.JournalCode = bb_bridge.JournalCode AND bb_balance.CompanyID = bb_bridge.CompanyID)
    LEFT JOIN bb_bridgescheme ON (bb_bridgescheme.BridgeCode = bb_bridge.BridgeCode AND bb_bridgescheme.LanguageID = 'NL')
	LEFT JOIN bb_bridgescheme AS Level2 ON (bb_bridgescheme.Parent = Level2.BridgeCode AND Level2.LanguageID = 'NL') 
    LEFT JOIN bb_bridgescheme AS Level3 ON(Level2.Parent = Level3.BridgeCode AND Level3.LanguageID = 'NL')
    LEFT JOIN MonthsToQuarters AS Q ON bb_Balance.Period = Q.Month 
WHERE 
 bb_balance.CompanyID = {0}
AND bb_balance.RBE = 'R'
AND(bb_balance.[Year] * 100) + bb_balance.period between {1} AND {2}
"; break;
                default:
					// Every other type groups on the bridge code itself, with its own description.
					strQuery += @"
SELECT bb_bridge.BridgeCode, bb_bridgescheme.Description, bb_balance.[Year] as Jaar, bb_balance.[Period] as Periode, sum(bb_balance.Amount) as Amount, Q.Quarter 
FROM bb_balance
    LEFT JOIN bb_bridge ON(bb_balance.JournalCode = bb_bridge.JournalCode AND bb_balance.CompanyID = bb_bridge.CompanyID)
    LEFT JOIN bb_bridgescheme ON(bb_bridgescheme.BridgeCode = bb_bridge.BridgeCode AND bb_bridgescheme.LanguageID = 'NL')
    LEFT JOIN MonthsToQuarters AS Q ON bb_Balance.Period = Q.Month 
WHERE
    bb_balance.CompanyID = {0}
    AND bb_balance.RBE = 'R'
    AND(bb_balance.[Year] * 100) + bb_balance.period between {1} AND {2}
"; break;
			}

			// Only these four types filter on PLB 'P'. Every other type, including the other
			// period entries, gets 'B'. The filter always applies to the bridge code's own
			// bb_bridgescheme row.
			if (CurrentRapportType == eRapportTypen.WeVUitgebreid || CurrentRapportType == eRapportTypen.WeVHoofdrubrieken || CurrentRapportType == eRapportTypen.PeriodeVenWSubrubrieken || CurrentRapportType == eRapportTypen.WeVSubrubrieken) {
				strQuery += "AND bb_bridgescheme.PLB = 'P' ";
			} else {
				strQuery += "AND bb_bridgescheme.PLB = 'B' ";
			}

			// The GROUP BY must name the same columns as the chosen SELECT variant, so the two
			// switches have to list the same cases.
			switch (CurrentRapportType) {
				case eRapportTypen.WeVSubrubrieken:
				case eRapportTypen.PeriodeBalansSubRubrieken:
					strQuery += "GROUP BY Level2.BridgeCode, Level2.Description, bb_balance.[Year], bb_balance.[Period], Q.Quarter "; break;
				case eRapportTypen.WeVHoofdrubrieken:
				case eRapportTypen.PeriodeBalansHoofdrubrieken:
					strQuery += "GROUP BY Level3.BridgeCode, Level3.Description, bb_balance.[Year], bb_balance.[Period], Q.Quarter "; break;
                default:
					strQuery += "GROUP BY bb_bridge.BridgeCode, bb_bridgescheme.Description, bb_balance.[Year], bb_balance.[Period], Q.Quarter"; break;
			}

			return strQuery;
		}
		/// <summary>
		/// Builds the monthly or quarterly period table across two years. It reads the year from
		/// the Periode text, works out which periods of the reference year are wanted, and fills
		/// the remaining columns from the end of the year before. Each part is fetched with
		/// SetDataPeriodeBalansPart, and the parts are joined with mergePeriodeBalansDataTable. The
		/// column labels are added to gewenstePeriodenTekst along the way, older year first.
		/// </summary>
		private BB_Library.NewDataSet.PeriodeBalansDataTable GetDataPeriodeBalans(VerslagCyclus currentVerslagCyclus) {

			BB_Library.NewDataSet.PeriodeBalansDataTable dtData = new BB_Library.NewDataSet.PeriodeBalansDataTable();

			int periodeArchief = iPeriode;
			int periode = iPeriode;
			int jaarOld;
			// Periode has the form "period - year", so the last four characters hold the year.
			// Text that does not parse throws with the resource message, which RenderReport shows
			// in an error dialog.
			if (!int.TryParse(Periode.Substring(Periode.Length - 4), out jaarOld)) {
				throw new Exception(BB_Library.Properties.Resources.frmReportViewerErrorLastPeriodInvalid);
			}
			// jaarNew is the year before jaarOld, and jaarOld is the reference year.
			int jaarNew = jaarOld - 1;
			int[] filteredPerioden;

			// When the first period is to be skipped and no wanted periods remain in the reference
			// year, both years move back by one, and the reference year is then read up to its
			// last period.
			if (Rapportagefuncties.checkIfFirstPeriodNeedsToBeSkipped(periodeArchief, currentVerslagCyclus, AantalPerioden)) {
				filteredPerioden = Rapportagefuncties.getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, periode, AantalPerioden);
				if (filteredPerioden == null || filteredPerioden.Length == 0) {
					jaarNew--;
					jaarOld--;
					periode = Rapportagefuncties.getLaatstePeriodeInBoekjaar(AantalPerioden);
					filteredPerioden = Rapportagefuncties.getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, periode, AantalPerioden);
				} else {
					Rapportagefuncties.getLaatstePeriodeInBoekjaar(AantalPerioden);
				}
			} else {
				filteredPerioden = Rapportagefuncties.getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, iPeriode, AantalPerioden);
			}

			// u is the number of columns left for the earlier year: the column count of the cycle,
			// one more for quarterly and monthly, minus the v periods already taken from the
			// reference year.
			int u = 0;
			int v = filteredPerioden.Length;
			if (currentVerslagCyclus == VerslagCyclus.kwartaal || currentVerslagCyclus == VerslagCyclus.maand) {
				u = (int)currentVerslagCyclus + 1 - v;
			} else {
				u = (int)currentVerslagCyclus - v;
			}
			// Fetches the whole earlier year. The label loop then takes only its last u periods,
			// starting at index Length - u.
			int[] filteredPeriodenNew = Rapportagefuncties.getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, AantalPerioden, AantalPerioden);
			BB_Library.NewDataSet.PeriodeBalansDataTable dtCompleteDataNew = SetDataPeriodeBalansPart(1, filteredPeriodenNew[filteredPeriodenNew.Length - 1], jaarNew, currentVerslagCyclus);
			int k = filteredPeriodenNew.Length - u;
			for (int i = 0; i < u; i++) {
				vulGewenstePeriodenTekst(GetPeriodeString(jaarNew, filteredPeriodenNew[k++]));
			}
			int[] filteredPeriodenOld = Rapportagefuncties.getGewenstePeriodenInBoekjaar(currentVerslagCyclus, 1, periode, AantalPerioden);
			BB_Library.NewDataSet.PeriodeBalansDataTable dtCompleteDataOld = null;
			// The reference year is only fetched when the first wanted period is not 0. Otherwise
			// dtCompleteDataOld stays null, and that null goes to the merge.
			if (filteredPeriodenOld[0] != 0) {
				dtCompleteDataOld = SetDataPeriodeBalansPart(1, filteredPeriodenOld[filteredPeriodenOld.Length - 1], jaarOld, currentVerslagCyclus);
			}
			for (int i = 0; i < filteredPeriodenOld.Length; i++) {
				vulGewenstePeriodenTekst(GetPeriodeString(jaarOld, filteredPeriodenOld[i]));
			}
			// The merge receives the reference-year part with its column count and the
			// earlier-year part with the columns still free: 5 in total for yearly and quarterly,
			// 13 for monthly. For any other cycle dtData remains the empty table created above.
			switch (currentVerslagCyclus) {
				case VerslagCyclus.jaar:
					dtData = Rapportagefuncties.mergePeriodeBalansDataTable(dtCompleteDataOld, filteredPeriodenOld.Length, dtCompleteDataNew, (5 - filteredPeriodenOld.Length), currentVerslagCyclus);
					break;
				case VerslagCyclus.kwartaal:
					dtData = Rapportagefuncties.mergePeriodeBalansDataTable(dtCompleteDataOld, filteredPeriodenOld.Length, dtCompleteDataNew, (5 - filteredPeriodenOld.Length), currentVerslagCyclus);
					break;
				case VerslagCyclus.maand:
					dtData = Rapportagefuncties.mergePeriodeBalansDataTable(dtCompleteDataOld, filteredPeriodenOld.Length, dtCompleteDataNew, (13 - filteredPeriodenOld.Length), currentVerslagCyclus);
                    break;
			}
			return dtData;
		}
		/// <summary>
		/// Appends one label to gewenstePeriodenTekst, creating the array on the first call. Labels
		/// keep the order in which they are added.
		/// </summary>
		private void vulGewenstePeriodenTekst(string periodeToAdd) {
			int row = 0;

			if (gewenstePeriodenTekst != null) {
				row = gewenstePeriodenTekst.Length;
			}

			Array.Resize(ref gewenstePeriodenTekst, row + 1);
			gewenstePeriodenTekst[row] = periodeToAdd;
		}
		/// <summary>
		/// Fetches and lays out one book year of a period report, from StartPeriode up to
		/// EindPeriode. The columns are found with boekjaar * 100 + period keys. The monthly and
		/// quarterly layouts then turn running totals into per-period amounts. The four-weekly and
		/// yearly branches read through GetPeriode(index), so they also depend on gewensteJaren.
		/// </summary>
		private BB_Library.NewDataSet.PeriodeBalansDataTable SetDataPeriodeBalansPart(int StartPeriode, int EindPeriode, int boekjaar, VerslagCyclus verslagCyclus) {
			// Nieuwe tabel met juiste rijen en kolommen maken voor het rapport
			BB_Library.NewDataSet.PeriodeBalansDataTable dtData = new BB_Library.NewDataSet.PeriodeBalansDataTable();
			DataMatrix woDM = new DataMatrix();

			// Replaces the shared gewenstePerioden array, so after the second call in
			// GetDataPeriodeBalans it holds the periods of the reference year.
			gewenstePerioden = Rapportagefuncties.getGewenstePeriodenInBoekjaar(verslagCyclus, StartPeriode, EindPeriode, AantalPerioden);

			// For example boekjaar 2023 with periods 1 to 12 gives the range 202301 to 202312.
			int beginPeriode = boekjaar * 100 + StartPeriode;
			int endPeriode = boekjaar * 100 + EindPeriode;

			DataTable dt = new DataTable();
			string strQuery = createQueryForPeriodeRapportages();
			strQuery = string.Format(strQuery, iCompany, beginPeriode, endPeriode);

			DB.GetData(strQuery.ToString(), dt);
			foreach (DataRow dr in dt.Rows) {
				string code = misc.Null2String(dr["BridgeCode"], "");
				int jaar = (misc.Null2Int(dr["Jaar"], boekjaar) * 100) + misc.Null2Int(dr["Periode"], iPeriode);
				double bedrag = misc.Null2Double(dr["Amount"], 0);

				if (!woDM.ContainsRow(code)) {
					// Zero columns are keyed on boekjaar, so every expected period of this year
					// exists in the matrix before amounts are written.
					for (int j = 0; j < gewenstePerioden.Length; j++) {	// Kolommen toevoegen
						int tmpPeriode = GetPeriode(boekjaar, j);
						woDM[code, tmpPeriode] = 0;
					}
				}
				woDM[code, "Omschrijving"] = misc.Null2String(dr["Description"], "");
				woDM[code, jaar] = bedrag;
			}
			bool first = true;
			object key;
			while ((key = woDM.NextRowKey(first)) != null) {
				first = false;
				string rowKey = key.ToString();

				BB_Library.NewDataSet.PeriodeBalansRow woDR = dtData.NewPeriodeBalansRow();
				woDR.Bridge = rowKey;
				woDR.OmsBridge = misc.Null2String(woDM[rowKey, "Omschrijving"], "");
				woDR.Granny = "";
				woDR.Parent = "";
				woDR.OmsGranny = "";
				woDR.OmsParent = "";

				woDR.SetPeriode0Null();
				woDR.SetPeriode1Null();
				woDR.SetPeriode2Null();
				woDR.SetPeriode3Null();
				woDR.SetPeriode4Null();
				woDR.SetPeriode5Null();
				woDR.SetPeriode6Null();
				woDR.SetPeriode7Null();
				woDR.SetPeriode8Null();
				woDR.SetPeriode9Null();
				woDR.SetPeriode10Null();
				woDR.SetPeriode11Null();
				woDR.SetPeriode12Null();
				woDR.SetPeriode13Null();

				switch (verslagCyclus) {
					case VerslagCyclus.jaar:
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						break;
					case VerslagCyclus.kwartaal:
					case VerslagCyclus.maand: {
						// These reads ask for fixed indexes 11 down to 0. When gewenstePerioden
						// has fewer entries, the index is out of range and the catch puts 0 in
						// that column.
						if (currentVerslagCyclus == VerslagCyclus.maand) {
							try {
								woDR.Periode11 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 11)], 0), 2);
							} catch {
								woDR.Periode11 = 0;
							}
							try {
								woDR.Periode10 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 10)], 0), 2);
							} catch {
								woDR.Periode10 = 0;
							}
							try {
								woDR.Periode9 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 9)], 0), 2);
							} catch {
								woDR.Periode9 = 0;
							}
							try {
								woDR.Periode8 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 8)], 0), 2);
							} catch {
								woDR.Periode8 = 0;
							}
							try {
								woDR.Periode7 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 7)], 0), 2);
							} catch {
								woDR.Periode7 = 0;
							}
							try {
								woDR.Periode6 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 6)], 0), 2);
							} catch {
								woDR.Periode6 = 0;
							}
							try {
								woDR.Periode5 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 5)], 0), 2);
							} catch {
								woDR.Periode5 = 0;
							}
							try {
								woDR.Periode4 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 4)], 0), 2);
							} catch {
								woDR.Periode4 = 0;
							}
						}

						try {
							woDR.Periode3 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 3)], 0), 2);
						} catch {
							woDR.Periode3 = 0;
						}
						try {
							woDR.Periode2 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 2)], 0), 2);
						} catch {
							woDR.Periode2 = 0;
						}
						try {
							woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 1)], 0), 2);
						} catch {
							woDR.Periode1 = 0;
						}
						try {
							woDR.Periode0 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(boekjaar, 0)], 0), 2);
						} catch {
							woDR.Periode0 = 0;
						}

						// Monthly only: blocks from Periode11 down to Periode4. Each block finds
						// the first non-zero column at or below its start and subtracts the column
						// under it. When all columns down to Periode3 are zero, Periode3 gets the
						// change taken from Periode1 or Periode0 instead.
						if (currentVerslagCyclus == VerslagCyclus.maand) {
							if (woDR.Periode11 == 0) {
								if (woDR.Periode10 == 0) {
									if (woDR.Periode9 == 0) {
										if (woDR.Periode8 == 0) {
											if (woDR.Periode7 == 0) {
												if (woDR.Periode6 == 0) {
													if (woDR.Periode5 == 0) {
														if (woDR.Periode4 == 0) {
															if (woDR.Periode3 == 0) {
																if (woDR.Periode2 == 0) {
																	if (woDR.Periode1 != 0) {
																		woDR.Periode3 -= woDR.Periode0;
																	}
																} else {
																	woDR.Periode3 -= woDR.Periode1;
																}
															} else {
																woDR.Periode3 -= woDR.Periode2;
															}
														} else {
															woDR.Periode4 -= woDR.Periode3;
														}
													} else {
														woDR.Periode5 -= woDR.Periode4;
													}
												} else {
													woDR.Periode6 -= woDR.Periode5;
												}
											} else {
												woDR.Periode7 -= woDR.Periode6;
											}
										} else {
											woDR.Periode8 -= woDR.Periode7;
										}
									} else {
										woDR.Periode9 -= woDR.Periode8;
									}
								} else {
									woDR.Periode10 -= woDR.Periode9;
								}
							} else {
								woDR.Periode11 -= woDR.Periode10;
							}

							if (woDR.Periode10 == 0) {
								if (woDR.Periode9 == 0) {
									if (woDR.Periode8 == 0) {
										if (woDR.Periode7 == 0) {
											if (woDR.Periode6 == 0) {
												if (woDR.Periode5 == 0) {
													if (woDR.Periode4 == 0) {
														if (woDR.Periode3 == 0) {
															if (woDR.Periode2 == 0) {
																if (woDR.Periode1 != 0) {
																	woDR.Periode3 -= woDR.Periode0;
																}
															} else {
																woDR.Periode3 -= woDR.Periode1;
															}
														} else {
															woDR.Periode3 -= woDR.Periode2;
														}
													} else {
														woDR.Periode4 -= woDR.Periode3;
													}
												} else {
													woDR.Periode5 -= woDR.Periode4;
												}
											} else {
												woDR.Periode6 -= woDR.Periode5;
											}
										} else {
											woDR.Periode7 -= woDR.Periode6;
										}
									} else {
										woDR.Periode8 -= woDR.Periode7;
									}
								} else {
									woDR.Periode9 -= woDR.Periode8;
								}
							} else {
								woDR.Periode10 -= woDR.Periode9;
							}

							if (woDR.Periode9 == 0) {
								if (woDR.Periode8 == 0) {
									if (woDR.Periode7 == 0) {
										if (woDR.Periode6 == 0) {
											if (woDR.Periode5 == 0) {
												if (woDR.Periode4 == 0) {
													if (woDR.Periode3 == 0) {
														if (woDR.Periode2 == 0) {
															if (woDR.Periode1 != 0) {
																woDR.Periode3 -= woDR.Periode0;
															}
														} else {
															woDR.Periode3 -= woDR.Periode1;
														}
													} else {
														woDR.Periode3 -= woDR.Periode2;
													}
												} else {
													woDR.Periode4 -= woDR.Periode3;
												}
											} else {
												woDR.Periode5 -= woDR.Periode4;
											}
										} else {
											woDR.Periode6 -= woDR.Periode5;
										}
									} else {
										woDR.Periode7 -= woDR.Periode6;
									}
								} else {
									woDR.Periode8 -= woDR.Periode7;
								}
							} else {
								woDR.Periode9 -= woDR.Periode8;
							}

							if (woDR.Periode8 == 0) {
								if (woDR.Periode7 == 0) {
									if (woDR.Periode6 == 0) {
										if (woDR.Periode5 == 0) {
											if (woDR.Periode4 == 0) {
												if (woDR.Periode3 == 0) {
													if (woDR.Periode2 == 0) {
														if (woDR.Periode1 != 0) {
															woDR.Periode3 -= woDR.Periode0;
														}
													} else {
														woDR.Periode3 -= woDR.Periode1;
													}
												} else {
													woDR.Periode3 -= woDR.Periode2;
												}
											} else {
												woDR.Periode4 -= woDR.Periode3;
											}
										} else {
											woDR.Periode5 -= woDR.Periode4;
										}
									} else {
										woDR.Periode6 -= woDR.Periode5;
									}
								} else {
									woDR.Periode7 -= woDR.Periode6;
								}
							} else {
								woDR.Periode8 -= woDR.Periode7;
							}

							if (woDR.Periode7 == 0) {
								if (woDR.Periode6 == 0) {
									if (woDR.Periode5 == 0) {
										if (woDR.Periode4 == 0) {
											if (woDR.Periode3 == 0) {
												if (woDR.Periode2 == 0) {
													if (woDR.Periode1 != 0) {
														woDR.Periode3 -= woDR.Periode0;
													}
												} else {
													woDR.Periode3 -= woDR.Periode1;
												}
											} else {
												woDR.Periode3 -= woDR.Periode2;
											}
										} else {
											woDR.Periode4 -= woDR.Periode3;
										}
									} else {
										woDR.Periode5 -= woDR.Periode4;
									}
								} else {
									woDR.Periode6 -= woDR.Periode5;
								}
							} else {
								woDR.Periode7 -= woDR.Periode6;
							}

							if (woDR.Periode6 == 0) {
								if (woDR.Periode5 == 0) {
									if (woDR.Periode4 == 0) {
										if (woDR.Periode3 == 0) {
											if (woDR.Periode2 == 0) {
												if (woDR.Periode1 != 0) {
													woDR.Periode3 -= woDR.Periode0;
												}
											} else {
												woDR.Periode3 -= woDR.Periode1;
											}
										} else {
											woDR.Periode3 -= woDR.Periode2;
										}
									} else {
										woDR.Periode4 -= woDR.Periode3;
									}
								} else {
									woDR.Periode5 -= woDR.Periode4;
								}
							} else {
								woDR.Periode6 -= woDR.Periode5;
							}

							if (woDR.Periode5 == 0) {
								if (woDR.Periode4 == 0) {
									if (woDR.Periode3 == 0) {
										if (woDR.Periode2 == 0) {
											if (woDR.Periode1 != 0) {
												woDR.Periode3 -= woDR.Periode0;
											}
										} else {
											woDR.Periode3 -= woDR.Periode1;
										}
									} else {
										woDR.Periode3 -= woDR.Periode2;
									}
								} else {
									woDR.Periode4 -= woDR.Periode3;
								}
							} else {
								woDR.Periode5 -= woDR.Periode4;
							}
							if (woDR.Periode4 == 0) {
								if (woDR.Periode3 == 0) {
									if (woDR.Periode2 == 0) {
										if (woDR.Periode1 != 0) {
											woDR.Periode3 -= woDR.Periode0;
										}
									} else {
										woDR.Periode3 -= woDR.Periode1;
									}
								} else {
									woDR.Periode3 -= woDR.Periode2;
								}
							} else {
								woDR.Periode4 -= woDR.Periode3;
							}
						}

						// These three steps run for both quarterly and monthly and finish the
						// lowest columns, with Periode0 as the base that is only subtracted and
						// never changed.
						if (woDR.Periode3 == 0) {
							if (woDR.Periode2 == 0) {
								if (woDR.Periode1 != 0) {
									woDR.Periode3 -= woDR.Periode0;
								}
							} else {
								woDR.Periode3 -= woDR.Periode1;
							}
						} else {
							woDR.Periode3 -= woDR.Periode2;
						}
						if (woDR.Periode2 == 0) {
							if (woDR.Periode1 != 0) {
								woDR.Periode2 -= woDR.Periode0;
							}
						} else {
							woDR.Periode2 -= woDR.Periode1;
						}
						if (woDR.Periode1 != 0) {
							woDR.Periode1 -= woDR.Periode0;
						}
						break;
					}
					// Four-weekly uses the same full subtraction as SetDataPeriodeBalansNew, with
					// the base zeroed when the oldest entry is period 13.
					case VerslagCyclus.per4weken:
						woDR.Periode13 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(0)], 0), 2);
						woDR.Periode12 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(1)], 0), 2);
						woDR.Periode11 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(2)], 0), 2);
						woDR.Periode10 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(3)], 0), 2);
						woDR.Periode9 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(4)], 0), 2);
						woDR.Periode8 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(5)], 0), 2);
						woDR.Periode7 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(6)], 0), 2);
						woDR.Periode6 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(7)], 0), 2);
						woDR.Periode5 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(8)], 0), 2);
						woDR.Periode4 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(9)], 0), 2);
						woDR.Periode3 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(10)], 0), 2);
						woDR.Periode2 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(11)], 0), 2);
						woDR.Periode1 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(12)], 0), 2);
						woDR.Periode0 = Math.Round(misc.Null2Double(woDM[rowKey, GetPeriode(13)], 0), 2);
						if (gewenstePerioden[13] == 13){
							woDR.Periode0 = 0;
						}
						woDR.Periode13 -= woDR.Periode12;
						woDR.Periode12 -= woDR.Periode11;
						woDR.Periode11 -= woDR.Periode10;
						woDR.Periode10 -= woDR.Periode9;
						woDR.Periode9 -= woDR.Periode8;
						woDR.Periode8 -= woDR.Periode7;
						woDR.Periode7 -= woDR.Periode6;
						woDR.Periode6 -= woDR.Periode5;
						woDR.Periode5 -= woDR.Periode4;
						woDR.Periode4 -= woDR.Periode3;
						woDR.Periode3 -= woDR.Periode2;
						woDR.Periode2 -= woDR.Periode1;
						woDR.Periode1 -= woDR.Periode0;
						break;
				}

                // This non-zero test checks Periode0 to Periode11, so a row with values only in
                // Periode12 or Periode13 is left out.
                if ((!woDR.IsPeriode0Null() && woDR.Periode0 != 0) ||
					(!woDR.IsPeriode1Null() && woDR.Periode1 != 0) ||
					(!woDR.IsPeriode2Null() && woDR.Periode2 != 0) ||
					(!woDR.IsPeriode3Null() && woDR.Periode3 != 0) ||
					(!woDR.IsPeriode4Null() && woDR.Periode4 != 0) ||
					(!woDR.IsPeriode5Null() && woDR.Periode5 != 0) ||
					(!woDR.IsPeriode6Null() && woDR.Periode6 != 0) ||
					(!woDR.IsPeriode7Null() && woDR.Periode7 != 0) ||
					(!woDR.IsPeriode8Null() && woDR.Periode8 != 0) ||
					(!woDR.IsPeriode9Null() && woDR.Periode9 != 0) ||
					(!woDR.IsPeriode10Null() && woDR.Periode10 != 0) ||
					(!woDR.IsPeriode11Null() && woDR.Periode11 != 0)) {
					dtData.AddPeriodeBalansRow(woDR);
				}
			}

			return dtData;
		}
		/// <summary>
		/// Column key for an index within one book year, for example boekjaar 2024 with
		/// gewenstePerioden[index] 3 gives 202403.
		/// </summary>
		private int GetPeriode(int boekjaar, int index) {
			return (boekjaar * 100) + gewenstePerioden[index];
		}
		/// <summary>
		/// Column key using the year stored at the same index in gewensteJaren. Both arrays must be
		/// at least index + 1 long.
		/// </summary>
		private int GetPeriode(int index) {
			return (gewensteJaren[index] * 100) + gewenstePerioden[index];
		}
		/// <summary>
		/// Label such as "2024 - 03", or an empty string when the index lies past the end of
		/// gewenstePerioden.
		/// </summary>
		private string GetPeriodeString(int index) {
			if (gewenstePerioden.Length > index) {
				return gewensteJaren[index].ToString("0000") + " - " + gewenstePerioden[index].ToString("00");
			} else {
				return "";
			}
		}
		private string GetPeriodeString(int boekjaar, int periode) {
			return boekjaar.ToString("0000") + " - " + periode.ToString("00");
		}
		/// <summary>
		/// Returns the stored label at that index, or an empty string when there are no labels or
		/// the index is past the end. This lets RenderReport ask for all 13 labels whatever the
		/// count.
		/// </summary>
		private string getGewenstePeriodeString(int index) {
			if (gewenstePeriodenTekst == null) {
				return "";
			} else {
				if (gewenstePeriodenTekst.Length > index) {
					return gewenstePeriodenTekst[index];
				} else {
					return "";
				}
			}
		}
		/// <summary>
		/// Builds CorrectiePosten rows from dtBalans. AllePosten gives one row per account with its
		/// commercial amount and, when bMetCorrecties is set, the journal, reclassification and
		/// fiscal amounts and a combined Saldo. The other SoortPost values list only the rows of
		/// that correction kind. fiscaal switches Saldo to the fiscal combination.
		/// </summary>
		private BB_Library.PrintDataSet.CorrectiePostenDataTable SetDataAccountscheme(SoortPost soort, bool bMetCorrecties, bool fiscaal = false) {

			// Name of the dtBalans amount column that the correction filter reads. It stays empty
			// for AllePosten, where that column is not used.
			string type = soort == SoortPost.FiscaleCorrectie ? "Fiscaal" : soort == SoortPost.Herrubricering ? "Herrub" : soort == SoortPost.JournaalPost ? "Journaal" : "";

			// Nieuwe tabel met juiste rijen en kolommen maken voor het rapport
			BB_Library.PrintDataSet.CorrectiePostenDataTable dtData = new BB_Library.PrintDataSet.CorrectiePostenDataTable();

			dtBalans.DefaultView.Sort = "Code ASC, JournalCode ASC";

			foreach (DataRow dr in dtBalans.Rows) {

				// Rows without a JournalCode are skipped for every kind of report.
				if (dr["JournalCode"] != DBNull.Value && dr["JournalCode"] != null && dr["JournalCode"].ToString() != "") {
					if (soort == SoortPost.AllePosten) {
						// An account is listed when corrections are shown or its Priority is 0 or
						// below, and at least one of Saldo, Journaal, Herrub or Fiscaal is
						// non-zero.
						if ((bMetCorrecties || misc.Null2Int(dr["Priority"], 0) <= 0) &&
							((misc.Null2Double(dr["Saldo"], 0) != 0) ||
							(misc.Null2Double(dr["Journaal"], 0) != 0) ||
							(misc.Null2Double(dr["Herrub"], 0) != 0) ||
							(misc.Null2Double(dr["Fiscaal"], 0) != 0)
							)) {
							BB_Library.PrintDataSet.CorrectiePostenRow woDR = dtData.NewCorrectiePostenRow();

							if (bMetCorrecties) {
								double tmpCommercial        = misc.Null2Double(dr["AmountVal"], 0);
								double tmpJournaal          = misc.Null2Double(dr["Journaal"], 0);
								double tmpHerrubricering    = misc.Null2Double(dr["Herrub"], 0);
								double tmpFiscaal           = misc.Null2Double(dr["Fiscaal"], 0);

								// With corrections, a row whose Saldo and all four amounts are
								// zero is skipped.
								if (misc.Null2Double(dr["Saldo"], 0) == 0 &&
									tmpCommercial == 0 &&
									tmpJournaal == 0 &&
									tmpHerrubricering == 0 &&
									tmpFiscaal == 0) {
									continue;
								}

								// Example with AmountVal 1000, Journaal -200, Herrub 50 and
								// Fiscaal 30: the commercial Saldo is 850 and the fiscal Saldo is
								// 1030. Bedrag keeps the 1000 in both cases.
								woDR.Bedrag = tmpCommercial;
								if (fiscaal) {
									woDR.Saldo = tmpCommercial + tmpFiscaal;
								} else {
									woDR.Saldo = tmpCommercial + tmpJournaal + tmpHerrubricering;
								}
								woDR.JournaalBedrag = misc.Null2Double(dr["Journaal"], 0);
								woDR.HerrubBedrag = misc.Null2Double(dr["Herrub"], 0);
								woDR.FiscaalBedrag = misc.Null2Double(dr["Fiscaal"], 0);
							}
							else {
								// Without corrections Bedrag and Saldo are both the plain amount,
								// and the three correction columns are set to 0.
								woDR.Bedrag = misc.Null2Double(dr["AmountVal"], 0);
								woDR.Saldo = misc.Null2Double(dr["AmountVal"], 0);
								woDR.JournaalBedrag = 0;
								woDR.HerrubBedrag = 0;
								woDR.FiscaalBedrag = 0;
							}

							woDR.JournalCode = misc.Null2String(dr["JournalCode"], "");
							woDR.Description = misc.Null2String(dr["Description"], "");
							woDR.SubDescription = misc.Null2String(dr["BCDescription"], "");
							woDR.SubCode = misc.Null2String(dr["BridgeCode"], "");
							woDR.Opmerking = misc.Null2String(dr["Remark"], "");
							woDR.LeadsheetCode = misc.Null2String(dr["LeadsheetCode"], "");
							woDR.Code = misc.Null2String(dr["Code"], "");
							woDR.JournalCode = misc.Null2String(dr["JournalCode"], "");

							dtData.Rows.Add(woDR);
						}
					} else {
						// Bedragen voor correcties filteren.
						if ((misc.Null2Int(dr["Priority"], 0) != 0) &&
							(misc.Null2Double(dr[type], 0) != 0)) {

							if (((misc.Null2String(dr["Recat"], "") == "Y") && (soort == SoortPost.Herrubricering)) ||
								((misc.Null2String(dr["Recat"], "") == "F") && (soort == SoortPost.FiscaleCorrectie)) ||
								((misc.Null2String(dr["Recat"], "") == "0") && (soort == SoortPost.JournaalPost)) ||
								((misc.Null2String(dr["Recat"], "") == "N") && (soort == SoortPost.JournaalPost))) {
								BB_Library.PrintDataSet.CorrectiePostenRow woDR = dtData.NewCorrectiePostenRow();

								woDR.Bedrag = misc.Null2Double(dr[type], 0);
								woDR.JournalCode = misc.Null2String(dr["JournalCode"], "");
								woDR.Description = misc.Null2String(dr["Description"], "");
								woDR.SubDescription = misc.Null2String(dr["BCDescription"], "");
								woDR.SubCode = misc.Null2String(dr["BridgeCode"], "");
								woDR.Opmerking = misc.Null2String(dr["Remark"], "");
								woDR.LeadsheetCode = misc.Null2String(dr["LeadsheetCode"], "");
								woDR.Code = misc.Null2String(dr["Code"], "");
								woDR.JournalCode = misc.Null2String(dr["JournalCode"], "");

								dtData.Rows.Add(woDR);
							}
						}
					}
				}
			}
			dtData.AcceptChanges();

			return dtData;
		}
		/// <summary>
		/// Builds the three tables for the line diagram, used as the main, "Winst" and "Balans"
		/// data sources. It totals revenue and costs per year over the last five years, adds up
		/// profit categories per year, and collects the balance amounts of iJaar, with the codes
		/// from 300600 to 300670 folded into one row. Returns null for any other report type, or
		/// when PrepareData has no data.
		/// </summary>
		private DataTable[] SetDiagramData(eRapportTypen type) {

            if (type != eRapportTypen.WnVLijnDiagram){
				return null;
			}

			Hashtable hr = new Hashtable();
            BB_Library.OmzetVsKosten.dtOmzetVsKostenDataTable dtOmzetVsKosten = new BB_Library.OmzetVsKosten.dtOmzetVsKostenDataTable();
			BB_Library.OmzetVsKosten.dtWinstDataTable dtWinst                 = new BB_Library.OmzetVsKosten.dtWinstDataTable();
			BB_Library.OmzetVsKosten.dtWinstDataTable forreferenceOnly        = new BB_Library.OmzetVsKosten.dtWinstDataTable();
			BB_Library.OmzetVsKosten.dtWinstDataTable dtMapped                = new BB_Library.OmzetVsKosten.dtWinstDataTable();

			// One row per year from iJaar - 4 to iJaar, keyed by year in hr so the loop below can
			// add to it.
			for (int i = iJaar - 4; i <= iJaar; ++i) {
                BB_Library.OmzetVsKosten.dtOmzetVsKostenRow ovkRec = dtOmzetVsKosten.NewdtOmzetVsKostenRow();
				ovkRec.Jaar = i;
				ovkRec.Omzet = 0;
				ovkRec.Kosten = 0;

				dtOmzetVsKosten.Rows.Add(ovkRec);
				hr.Add(i, ovkRec);
			}

			BB_Library.NewDataSet.MeerJarenBalansDataTable dt = (BB_Library.NewDataSet.MeerJarenBalansDataTable)this.PrepareData();
			if (dt == null) {
				return null;
			}
			foreach (BB_Library.NewDataSet.MeerJarenBalansRow dr in dt.Rows){

				// Year i reads column SJ(iJaar - i + 1), so iJaar uses SJ1 and iJaar - 4 uses SJ5.
				// Revenue amounts are sign-flipped: an SJ1 of -5000 on an "omzet" row adds 5000 to
				// Omzet.
				for (int i = iJaar - 4; i <= iJaar; ++i){
                    if (dr.RekeningSoort == "omzet" || dr.RekeningSoort == "renteopbrengst") {
                        BB_Library.OmzetVsKosten.dtOmzetVsKostenRow ovkRec = hr[i] as BB_Library.OmzetVsKosten.dtOmzetVsKostenRow;
						ovkRec.Omzet += (double)dr["SJ" + (iJaar - i + 1).ToString()] * -1;
					}
					if (dr.RekeningSoort == "kosten" || dr.RekeningSoort == "kostprijs" || dr.RekeningSoort == "rentekosten"){
                        BB_Library.OmzetVsKosten.dtOmzetVsKostenRow ovkRec = hr[i] as BB_Library.OmzetVsKosten.dtOmzetVsKostenRow;
						ovkRec.Kosten += (double)dr["SJ" + (iJaar - i + 1).ToString()];
					}
				}
			}

			Hashtable data = new Hashtable();

			// Thirteen category rows per year, 65 in all, stored in data under "year key", for
			// example "2024 3045".
			string[] strList = { "9999","3040","3041","3042","3043","3044","3045","3046","3047","3048","3049","302","Winst" };
			for (int i = iJaar - 4; i <= iJaar; i++) { 
				foreach (string key in strList){
                    BB_Library.OmzetVsKosten.dtWinstRow tmpWinst = dtWinst.NewdtWinstRow();
					tmpWinst.Jaar = i;
					tmpWinst.Omschrijving = key;
					tmpWinst.BridgeCode = key;
					tmpWinst.Bedrag = 0;
					dtWinst.Rows.Add(tmpWinst);
					data.Add(i + " " + key, tmpWinst);
				}
			}

            // Index i of winstCatLijst is the "Winst" row of year iJaar - i, which matches index i
            // of bedragen (SJ1 to SJ5).
            BB_Library.OmzetVsKosten.dtWinstRow[] winstCatLijst = new BB_Library.OmzetVsKosten.dtWinstRow[5];
			winstCatLijst[0] = data[iJaar + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow;
			winstCatLijst[1] = data[(iJaar -  1) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow;
			winstCatLijst[2] = data[(iJaar -  2) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow;
			winstCatLijst[3] = data[(iJaar -  3) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow;
			winstCatLijst[4] = data[(iJaar -  4) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow;

			foreach (BB_Library.NewDataSet.MeerJarenBalansRow dr in dt.Rows) {

				double[] bedragen = new double[] { dr.SJ1, dr.SJ2, dr.SJ3, dr.SJ4, dr.SJ5 };

				// For example Bridge 304512 gives upLevel 304 and downLevel 3045. The "Winst" row
				// and the category rows are then chosen from these prefixes.
				int upLevel = (int)Math.Floor((double)(dr.Bridge / 1000));
				int downLevel = (int)Math.Floor((double)(dr.Bridge / 100));

				string[] upKey = new string[5];
				string[] downKey = new string[5];

				for (int i = 0; i < 5; ++i)	{
					downKey[i] = (iJaar - i) + " " + downLevel;
					upKey[i] = (iJaar - i) + " " + upLevel;
				}

				// Per year: code prefix 301 adds the absolute amount to Winst, prefix 302 moves
				// the amount from Winst to the "302" row, and 3040 to 3048, or Granny 304910, add
				// to their own prefix row. Any other row with a Granny other than -1 goes to
				// "9999". All remaining rows are not counted.
				for (int i = 0; i < 5; ++i)	{
                    //Omzet 
                    if (upLevel == 301) {
                        winstCatLijst[i].Bedrag += Math.Abs(bedragen[i]);
                    } else //Kostprijs 
						if (upLevel == 302) 	{
                        winstCatLijst[i].Bedrag -= bedragen[i];
                        (data[upKey[i]] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag += bedragen[i];
                    } else //Kosten 
							if ((downLevel >= 3040 && downLevel <= 3048) || dr.Granny == 304910) {
                        (data[downKey[i]] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag += bedragen[i];
                    } else //Overige baten & lasten
						if (dr.Granny != -1) {
                        (data[(iJaar - i) + " 9999"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag += bedragen[i];
                    }
				}
			}

			// Winst minus the ten category rows and "9999" gives the margin. For example Winst
			// 10000, categories 6000 and other 1500 give 2500. The row is then relabelled "Marge",
			// and "9999" gets its display name.
			for (int i = 0; i < 5; ++i)	{
				double tmpWinst = (data[(iJaar - i) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3040"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3041"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3042"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3043"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3044"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3045"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3046"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3047"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3048"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 3049"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				tmpWinst -= (data[(iJaar - i) + " 9999"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag;
				(data[(iJaar - i) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow).Bedrag = tmpWinst;
				(data[(iJaar - i) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow).BridgeCode = "Marge";
				(data[(iJaar - i) + " Winst"] as BB_Library.OmzetVsKosten.dtWinstRow).Omschrijving = "Marge";
				(data[(iJaar - i) + " 9999"] as BB_Library.OmzetVsKosten.dtWinstRow).BridgeCode = "Overige baten & lasten";
				(data[(iJaar - i) + " 9999"] as BB_Library.OmzetVsKosten.dtWinstRow).Omschrijving = "Overige baten & lasten";
			}

			// A second pass over the "B" rows uses the same level. PLB is saved and restored
			// afterwards, so RenderReport's value survives this call.
			string savePLB = PLB;
			PLB = "B";
			dt = (BB_Library.NewDataSet.MeerJarenBalansDataTable)this.PrepareData();

			double sum = 0;
            BB_Library.OmzetVsKosten.dtWinstRow resultaat = null;
			// The first row with a code from 300600 to 300670 becomes the single reserve row,
			// relabelled "300600". Later rows in that range add their SJ1 to it. sum collects the
			// SJ1 of all other rows only.
			foreach (BB_Library.NewDataSet.MeerJarenBalansRow dr in dt.Rows) {
				if (dr.Bridge >= 300600 && dr.Bridge <= 300670 && resultaat != null) {
					resultaat.Bedrag += dr.SJ1;
				} else {
                    BB_Library.OmzetVsKosten.dtWinstRow row = forreferenceOnly.NewdtWinstRow();
					row.BridgeCode = dr.Bridge.ToString();
					row.Omschrijving = dr.Bridge + " - " + dr.OmsBridge;
					row.Jaar = iJaar;
					row.Bedrag = dr.SJ1;
					sum = sum + dr.SJ1;

					if (dr.Bridge >= 300600 && dr.Bridge <= 300670 && resultaat == null) {
						row.BridgeCode = "300600";
						row.Omschrijving = "300600" + " - " + "Algemene reserve";
                        resultaat = row;
						sum = sum - dr.SJ1;
					}
					forreferenceOnly.Rows.Add(row);
				}
			}
			// Moves the reserve amount towards zero by the size of sum, and past zero when sum is
			// larger. For example 500 with sum 120 or -120 gives 380, and -500 gives -380.
			if (resultaat != null) {
				if (resultaat.Bedrag > 0) {
					if (sum > 0) {
						resultaat.Bedrag = resultaat.Bedrag - sum;
					} else {
						resultaat.Bedrag = resultaat.Bedrag + sum;
					}
				} else if (sum > 0) {
					resultaat.Bedrag = resultaat.Bedrag + sum;
					} else {
					resultaat.Bedrag = resultaat.Bedrag - sum;
				}
			}

			PLB = savePLB;
			forreferenceOnly.AcceptChanges();

			// Rows are sorted with RecordComparerClass and imported into dtMapped in that order.
			ArrayList list = new ArrayList();
			foreach (BB_Library.OmzetVsKosten.dtWinstRow row in forreferenceOnly.Rows) {
				list.Add(row);
			}

            RecordComparerClass comp = new RecordComparerClass();
			list.Sort(comp);

			foreach (BB_Library.OmzetVsKosten.dtWinstRow row in list) {
				dtMapped.ImportRow(row);
			}
			dtOmzetVsKosten.AcceptChanges();
			dtWinst.AcceptChanges();
			dtMapped.AcceptChanges();

			return new System.Data.DataTable[] { dtOmzetVsKosten, dtWinst, dtMapped };
		}
		/// <summary>
		/// Finds the enum value whose description equals the given text, the reverse of
		/// EnumService.DescriptionAttr. When two values share a text, the first in Enum.GetValues
		/// order wins. Text with no match gives None.
		/// </summary>
		private eRapportTypen parseRapportTypenOnDescription(string omschrijving) {
			Array vals = Enum.GetValues(typeof(eRapportTypen));
			foreach (eRapportTypen val in vals) {
				if (omschrijving == EnumService.DescriptionAttr<eRapportTypen>(val)) {
					return val;
				}
			}

			return eRapportTypen.None;
		}
		#region Renderproces
		/// <summary>
		/// Renders the report for the selected tree entry. It sets level, PLB and the checkbox
		/// states for the report type, builds the report parameters and the data with one builder,
		/// and loads the embedded RDLC with that data into ReportViewer. It returns without
		/// rendering when a render is already running, when there is no data, when a folder is
		/// selected, or when the builder returns nothing.
		/// </summary>
		private void RenderReport() {

			if (bInRender){
				return;
			}

			if (dtPrepared == null && dtBalans == null) {
				return;
			}

			var selItem = tvRapporten.SelectedItem as TreeViewItem;
			if (selItem == null || selItem.Tag == null) {
				return;
			}

			// CurrentRapportType comes from the Header text and not from the Tag. For the six
			// period entries this is what tells createQueryForPeriodeRapportages which query to
			// build.
			this.CurrentRapportType = this.parseRapportTypenOnDescription(selItem.Header.ToString());

			// The compare handlers are detached while this method sets IsChecked itself, so those
			// changes do not start another render. They are attached again once the data is built.
			this.chkCompare.Checked   -= this.chkCompare_Checked;
			this.chkCompare.Unchecked -= this.chkCompare_Unchecked;
			this.bInRender = true;

			string reportNaam         = "";
			string dataSet            = "";
			string title              = "";
			System.Data.DataTable dt  = null;

			// Starts at the account-scheme state. Report types that use the multi-year or period
			// data set level and PLB below.
			this.level = -1;
			this.PLB = "";

			List<ReportParameter> param = new List<ReportParameter>();
			param.Add(new ReportParameter("Naam", this.Bedrijfsnaam, false));
			param.Add(new ReportParameter("Zoekcode", this.sZoekcode, false));
			param.Add(new ReportParameter("Periode", this.Periode, false));
			param.Add(new ReportParameter("Gebruiker", this.sGebruiker, false));
			param.Add(new ReportParameter("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name, false));

			SoortPost sp = SoortPost.AllePosten;
			bool metCorrecties = false;
			bool zoekMetCorrecties = chkCompare.IsChecked.Value;

			this.chkCompare.IsEnabled = true;
			this.stkJaren.IsEnabled = true;

			// Jaar5 is detached for the same reason, because the combined reports set
			// Jaar5.IsChecked.
			Jaar5.Checked -= Jaar5_Checked;

			System.Data.DataTable[] data = new System.Data.DataTable[3];
			List<Balans53PeriodenData> periodeData = null;
			List<BudgetData> budgettenData         = null;

			switch ((eRapportTypen)selItem.Tag){
				// The account-scheme types keep level at -1, so the else branch further down sends
				// them to SetDataAccountscheme. Only Alles and AllesFiscaal include the correction
				// amounts.
				case eRapportTypen.Alles:
					metCorrecties    = true;
					sp               = SoortPost.AllePosten;
					dataSet          = "PrintDataSet";
					reportNaam       = "PrintBalansMetZonderCorrecties";
					title            = "Alle rekeningen (commercieel)";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;
                case eRapportTypen.AllesFiscaal:
					metCorrecties    = true;
					sp               = SoortPost.AllePosten;
					dataSet          = "PrintDataSet";
					reportNaam       = "PrintBalansMetZonderCorrectiesFiscaal";
					title            = "Alle rekeningen (fiscaal)";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;
				case eRapportTypen.ZonderWijzigingen:
					sp               = SoortPost.AllePosten;
					dataSet          = "PrintDataSet";
					reportNaam       = "PrintBalansMetZonderCorrecties";
					this.chkCompare.IsEnabled = false;
					title            = "Zonder wijzigingen";
					this.stkJaren.IsEnabled = false;
					break;
				case eRapportTypen.Journaalposten:
					sp               = SoortPost.JournaalPost;
					dataSet          = "PrintDataSet";
					reportNaam       = "CorrectiePosten";
					title            = "Journaalposten";
					this.chkCompare.IsEnabled = false; 
					this.stkJaren.IsEnabled = false;
					break;
				case eRapportTypen.Herrubriceringen:
					sp               = SoortPost.Herrubricering;
					dataSet          = "PrintDataSet";
					reportNaam       = "CorrectiePosten";
					title            = "Herrubriceringen";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;
				case eRapportTypen.FiscaleCorrecties:
					sp               = SoortPost.FiscaleCorrectie;
					dataSet          = "PrintDataSet";
					reportNaam       = "CorrectiePosten";
					title            = "Fiscale correcties";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;

				// Combined reports use level 0 with all five years, and the compare box and year
				// options are turned off.
				case eRapportTypen.BalansGecombineerd: {
					reportNaam       = "MeerJarenBalans";
					dataSet          = "Balansen";
					this.level       = 0;
					this.PLB         = "B";
					title            = "Balans gecombineerd";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					Jaar5.IsChecked = true;
					break;
				}
				case eRapportTypen.BalansHoofdrubrieken: {
					// The level picks how far PrepareData groups: 3 for top level, 2 for sub
					// level, 1 for the full list. With compare checked the comparison report
					// replaces the category report.
					reportNaam      = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet         = "Balansen";
					this.level      = 3;
					this.PLB        = "B";
					title           = "Balans hoofdrubrieken";
					break;
				}
				case eRapportTypen.BalansSubrubrieken: {
					reportNaam     = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet        = "Balansen";
					this.level     = 2;
					this.PLB       = "B";
					title          = "Balans subrubrieken";
					break;
				}
				case eRapportTypen.BalansUitgebreid: {
					reportNaam     = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet        = "Balansen";
					this.level     = 1;
					this.PLB       = "B";
					title          = "Balans uitgebreid";
					break;
				}
				case eRapportTypen.WeVGecombineerd: {
					reportNaam       = "MeerJarenBalans";
					dataSet          = "Balansen";
					this.level       = 0;
					this.PLB         = "P";
					title            = "Winst & Verlies gecombineerd";
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					Jaar5.IsChecked = true;
					break;
				}
				case eRapportTypen.WeVHoofdrubrieken: {
					reportNaam       = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet          = "Balansen";
					this.level       = 3;
					this.PLB         = "P";
					title            = "Winst & Verlies hoofdrubrieken";
					break;
				}
				case eRapportTypen.WeVSubrubrieken: {
					reportNaam       = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet          = "Balansen";
					this.level       = 2;
					this.PLB         = "P";
					title            = "Winst & Verlies subrubrieken";
					break;
				}
				case eRapportTypen.WeVUitgebreid: {
					reportNaam       = this.chkCompare.IsChecked.GetValueOrDefault() ? "CijferVergelijking" : "MeerJarenBalansCategorie";
					dataSet          = "Balansen";
					this.level       = 1;
					this.PLB         = "P";
					title            = "Winst & Verlies uitgebreid";
					break;
				}
				// The diagram and the period and budget entries force compare on and disable the
				// year options, so the data is not shifted.
				case eRapportTypen.WnVLijnDiagram: {
					reportNaam       = "LijnDiagram";
					dataSet          = "OmzetVersusKosten";
					this.level       = 3;
					this.PLB         = "P";
					title            = "Omzet versus kosten";
					this.chkCompare.Checked   -= this.chkCompare_Checked;
					this.chkCompare.Unchecked -= this.chkCompare_Unchecked;
					this.chkCompare.IsChecked = true;
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled   = false;
					break;
				}
				case eRapportTypen.PeriodeBalans: {
					reportNaam       = "PeriodeBalans12Per";
					dataSet          = "PeriodeBalans";
					this.level       = 3;
					this.PLB         = "B";
					title            = EnumService.DescriptionAttr(CurrentRapportType);
					this.chkCompare.Checked   -= this.chkCompare_Checked;
					this.chkCompare.Unchecked -= this.chkCompare_Unchecked;
					this.chkCompare.IsChecked = true;
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;
				}
				case eRapportTypen.GerealiseerdBudgetten: {
					reportNaam       = "GerealiseerdBudgetten";
					dataSet          = "Budgetten";
					this.level       = 3;
					this.PLB         = "B";
					title            = EnumService.DescriptionAttr(eRapportTypen.GerealiseerdBudgetten);
					this.chkCompare.Checked -= this.chkCompare_Checked;
					this.chkCompare.Unchecked -= this.chkCompare_Unchecked;
					this.chkCompare.IsChecked = true;
					this.chkCompare.IsEnabled = false;
					this.stkJaren.IsEnabled = false;
					break;
				}
			}

			// This last assignment overrides the per-case settings above: the year options are
			// enabled exactly when compare is unchecked.
			stkJaren.IsEnabled = !chkCompare.IsChecked.GetValueOrDefault();

			param.Add(new ReportParameter("Titel", title, false));

			if ((eRapportTypen)selItem.Tag == eRapportTypen.PeriodeBalans){
				// Years with 52 or more periods use the week-based builder and report. Shorter
				// years pick a builder by cycle, and then the column labels Periode1 to Periode13.
				if (this.AantalPerioden >= 52) {
					periodeData = this.SetData53PeriodenBalans();
					reportNaam = "PeriodeBalans53Per";
				} else {
					switch (currentVerslagCyclus) {
						case VerslagCyclus.jaar:
						case VerslagCyclus.per4weken:
						case VerslagCyclus.week:
							dt = this.SetDataPeriodeBalansNew();
							break;
						case VerslagCyclus.kwartaal:
						case VerslagCyclus.maand:
							// A failure in the two-year builder, such as an unreadable year in
							// Periode, is shown as a dialog. The RenderingComplete handler is
							// called directly to enable the tree again, and the render flags are
							// reset before returning.
							try {
								dt = this.GetDataPeriodeBalans(currentVerslagCyclus);
							} catch (System.Exception err) {
								BRANODEX.CompositeControls.Show.Dialog.Error(err.Message, this);
								this.wfReportViewer_RenderingComplete(this, null);
								this.bInRender = false;
								this.gewenstePeriodenTekst = null;
								return;
							}
							break;
					}

					switch (currentVerslagCyclus) {
						case VerslagCyclus.jaar: {
							param.Add(new ReportParameter("Periode13", (string)null, false));
							param.Add(new ReportParameter("Periode12", (string)null, false));
							param.Add(new ReportParameter("Periode11", (string)null, false));
							param.Add(new ReportParameter("Periode10", (string)null, false));
							param.Add(new ReportParameter("Periode9", (string)null, false));
							param.Add(new ReportParameter("Periode8", (string)null, false));
							param.Add(new ReportParameter("Periode7", (string)null, false));
							param.Add(new ReportParameter("Periode6", (string)null, false));
							param.Add(new ReportParameter("Periode5", (string)null, false));
							param.Add(new ReportParameter("Periode4", (string)null, false));
							param.Add(new ReportParameter("Periode3", (string)null, false));
							param.Add(new ReportParameter("Periode2", (string)null, false));
							param.Add(new ReportParameter("Periode1", this.GetPeriodeString(0), false));
							break;
						}
						// Monthly labels come from gewenstePeriodenTekst, as built by
						// GetDataPeriodeBalans. Periode13 gets the first label, so the label order
						// must match the column order of the merged table.
						case VerslagCyclus.maand: {
							param.Add(new ReportParameter("Periode13", this.getGewenstePeriodeString(12), false));
							param.Add(new ReportParameter("Periode12", this.getGewenstePeriodeString(11), false));
							param.Add(new ReportParameter("Periode11", this.getGewenstePeriodeString(10), false));
							param.Add(new ReportParameter("Periode10", this.getGewenstePeriodeString(9), false));
							param.Add(new ReportParameter("Periode9", this.getGewenstePeriodeString(8), false));
							param.Add(new ReportParameter("Periode8", this.getGewenstePeriodeString(7), false));
							param.Add(new ReportParameter("Periode7", this.getGewenstePeriodeString(6), false));
							param.Add(new ReportParameter("Periode6", this.getGewenstePeriodeString(5), false));
							param.Add(new ReportParameter("Periode5", this.getGewenstePeriodeString(4), false));
							param.Add(new ReportParameter("Periode4", this.getGewenstePeriodeString(3), false));
							param.Add(new ReportParameter("Periode3", this.getGewenstePeriodeString(2), false));
							param.Add(new ReportParameter("Periode2", this.getGewenstePeriodeString(1), false));
							param.Add(new ReportParameter("Periode1", this.getGewenstePeriodeString(0), false));
							break;
						}
						case VerslagCyclus.kwartaal: {
							param.Add(new ReportParameter("Periode13", (string)null, false));
							param.Add(new ReportParameter("Periode12", (string)null, false));
							param.Add(new ReportParameter("Periode11", (string)null, false));
							param.Add(new ReportParameter("Periode10", (string)null, false));
							param.Add(new ReportParameter("Periode9", (string)null, false));
							param.Add(new ReportParameter("Periode8", (string)null, false));
							param.Add(new ReportParameter("Periode7", (string)null, false));
							param.Add(new ReportParameter("Periode6", (string)null, false));
							param.Add(new ReportParameter("Periode5", this.getGewenstePeriodeString(4), false));
							param.Add(new ReportParameter("Periode4", this.getGewenstePeriodeString(3), false));
							param.Add(new ReportParameter("Periode3", this.getGewenstePeriodeString(2), false));
							param.Add(new ReportParameter("Periode2", this.getGewenstePeriodeString(1), false));
							param.Add(new ReportParameter("Periode1", this.getGewenstePeriodeString(0), false));
							break;
						}
						case VerslagCyclus.per4weken: {
							param.Add(new ReportParameter("Periode13", GetPeriodeString(0), false));
							param.Add(new ReportParameter("Periode12", GetPeriodeString(1), false));
							param.Add(new ReportParameter("Periode11", GetPeriodeString(2), false));
							param.Add(new ReportParameter("Periode10", GetPeriodeString(3), false));
							param.Add(new ReportParameter("Periode9", GetPeriodeString(4), false));
							param.Add(new ReportParameter("Periode8", GetPeriodeString(5), false));
							param.Add(new ReportParameter("Periode7", GetPeriodeString(6), false));
							param.Add(new ReportParameter("Periode6", GetPeriodeString(7), false));
							param.Add(new ReportParameter("Periode5", GetPeriodeString(8), false));
							param.Add(new ReportParameter("Periode4", GetPeriodeString(9), false));
							param.Add(new ReportParameter("Periode3", GetPeriodeString(10), false));
							param.Add(new ReportParameter("Periode2", GetPeriodeString(11), false));
							param.Add(new ReportParameter("Periode1", GetPeriodeString(12), false));
							break;
						}
						// Cycles without their own case, such as the weekly one, label Periode12
						// to Periode1 from the list of periods and leave Periode13 empty.
						default: {
							param.Add(new ReportParameter("Periode13", (string)null, false));
							param.Add(new ReportParameter("Periode12", this.GetPeriodeString(0), false));
							param.Add(new ReportParameter("Periode11", this.GetPeriodeString(1), false));
							param.Add(new ReportParameter("Periode10", this.GetPeriodeString(2), false));
							param.Add(new ReportParameter("Periode9", this.GetPeriodeString(3), false));
							param.Add(new ReportParameter("Periode8", this.GetPeriodeString(4), false));
							param.Add(new ReportParameter("Periode7", this.GetPeriodeString(5), false));
							param.Add(new ReportParameter("Periode6", this.GetPeriodeString(6), false));
							param.Add(new ReportParameter("Periode5", this.GetPeriodeString(7), false));
							param.Add(new ReportParameter("Periode4", this.GetPeriodeString(8), false));
							param.Add(new ReportParameter("Periode3", this.GetPeriodeString(9), false));
							param.Add(new ReportParameter("Periode2", this.GetPeriodeString(10), false));
							param.Add(new ReportParameter("Periode1", this.GetPeriodeString(11), false));
							break;
						}
					}
				}
			} else if ((eRapportTypen)selItem.Tag == eRapportTypen.GerealiseerdBudgetten){
				budgettenData = this.SetDataBudgetten();
			} else if (this.level > -1) {
				this.SetJarenParms(param, this.iJaar);
				if ((eRapportTypen)selItem.Tag == eRapportTypen.WnVLijnDiagram) {
					data = this.SetDiagramData((eRapportTypen)selItem.Tag);
					if (data == null) {
						return;
					}
					dt = data[0];
				} else {
					dt = this.SetDataBridgeScheme(this.level);
				}
			} else {
				// The AllesFiscaal entry is the only one that asks for the fiscal Saldo.
				dt = this.SetDataAccountscheme(sp, metCorrecties, (eRapportTypen)selItem.Tag == eRapportTypen.AllesFiscaal);
			}

			if (dt == null && periodeData == null && budgettenData == null) {
				return;
			}

			this.chkCompare.Checked   += this.chkCompare_Checked;
			this.chkCompare.Unchecked += this.chkCompare_Unchecked;
			Jaar5.Checked += Jaar5_Checked;

			// The week-based and budget builders return lists, so they are passed as the
			// data-source value. All other reports pass the DataTable.
			ReportDataSource rds = null;
			if (this.AantalPerioden >= 52 && periodeData != null) {
				rds = new ReportDataSource(dataSet, periodeData);
			} else if (budgettenData != null) {
				rds = new ReportDataSource(dataSet, budgettenData);
			} else {
				rds = new ReportDataSource() { Name = dataSet, Value = dt };
			}	
			
			Title = title;
			// The error handler is detached before Reset and attached again afterwards, so it is
			// attached once after each render.
			ReportViewer.ReportError -= this.ReportViewer_ReportError;
			ReportViewer.Reset();
			ReportViewer.LocalReport.DataSources.Clear();
			ReportViewer.ReportError += this.ReportViewer_ReportError;

			foreach (ReportDataSource ds in ReportViewer.LocalReport.DataSources){
				ReportViewer.LocalReport.DataSources.Remove(ds);
			}
			ReportViewer.LocalReport.DataSources.Add(rds);
			// The diagram report needs its two extra tables under the names "Winst" and "Balans".
			if ((eRapportTypen)selItem.Tag == eRapportTypen.WnVLijnDiagram) {
				ReportDataSource rdsWinst = new ReportDataSource();
				rdsWinst.Name  = "Winst";
				rdsWinst.Value = data[1];
				ReportViewer.LocalReport.DataSources.Add(rdsWinst);

				ReportDataSource rdsBalans = new ReportDataSource();
				rdsBalans.Name  = "Balans";
				rdsBalans.Value = data[2];
				ReportViewer.LocalReport.DataSources.Add(rdsBalans);
			}

			// The report definition is an embedded resource named after reportNaam, for example
			// BB_Library.Rapporten.CorrectiePosten.rdlc.
			this.ReportViewer.LocalReport.ReportEmbeddedResource = "BB_Library.Rapporten." + reportNaam + ".rdlc";
			this.ReportViewer.ShowDocumentMapButton              = true;
			this.ReportViewer.DocumentMapCollapsed               = false;
			this.ReportViewer.DocumentMapWidth                   = 150;
			this.ReportViewer.LocalReport.DisplayName            = dataSet;
			this.ReportViewer.LocalReport.SetParameters(param);
			this.ReportViewer.ProcessingMode                     = Microsoft.Reporting.WinForms.ProcessingMode.Local;
			this.ReportViewer.SetDisplayMode(DisplayMode.PrintLayout);
			this.ReportViewer.ZoomMode                           = Microsoft.Reporting.WinForms.ZoomMode.PageWidth;
			this.ReportViewer.RenderingComplete                  += this.wfReportViewer_RenderingComplete;

			// Clears the period labels so that the next monthly or quarterly render starts with an
			// empty list.
			this.gewenstePeriodenTekst = null;
			this.bInRender = false;
		}
		/// <summary>
		/// Re-enables the report tree that tvRapporten_SelectedItemChanged disabled before
		/// rendering.
		/// </summary>
		private void wfReportViewer_RenderingComplete(object sender, Microsoft.Reporting.WinForms.RenderingCompleteEventArgs e) {
			ReportViewer.ReportError -= wfReportViewer_ReportError;
			tvRapporten.IsEnabled = true;
		}
		private void ReportViewer_ReportError(object sender, Microsoft.Reporting.WinForms.ReportErrorEventArgs eventArgs) {
			BRANODEX.CompositeControls.Show.Dialog.Error(eventArgs.Exception.Message, eventArgs.Exception.ToString());
		}
		private void wfReportViewer_ReportError(object sender, Microsoft.Reporting.WinForms.ReportErrorEventArgs e) {
			BRANODEX.CompositeControls.Show.Dialog.Error(e.Exception.Message, e.Exception.ToString());
		}
		/// <summary>
		/// Adds the year headers BJ1 to BJ5 to match the SJ columns after SetDataBridgeScheme. With
		/// compare on, or with Jaar5, they run from iJaar in BJ1 down to iJaar - 4 in BJ5. With
		/// JaarN only the last N headers are filled, for example Jaar3 with iJaar 2024 gives
		/// "2024", "2023" and "2022" in BJ3 to BJ5.
		/// </summary>
		private void SetJarenParms(List<ReportParameter> param, int iRefJaar) {
			if (chkCompare.IsChecked == false) {
				if (Jaar1.IsChecked == true) {
					param.Add(new ReportParameter("BJ1", ""                      , false));
					param.Add(new ReportParameter("BJ2", ""                      , false));
					param.Add(new ReportParameter("BJ3", ""                      , false));
					param.Add(new ReportParameter("BJ4", ""                      , false));
					param.Add(new ReportParameter("BJ5", iJaar.ToString()        , false));
				}
				if (Jaar2.IsChecked == true) {
					param.Add(new ReportParameter("BJ1", ""                      , false));
					param.Add(new ReportParameter("BJ2", ""                      , false));
					param.Add(new ReportParameter("BJ3", ""                      , false));
					param.Add(new ReportParameter("BJ4", iJaar.ToString()        , false));
					param.Add(new ReportParameter("BJ5", (iJaar - 1).ToString()  , false));
				}
				if (Jaar3.IsChecked == true) {
					param.Add(new ReportParameter("BJ1", ""                      , false));
					param.Add(new ReportParameter("BJ2", ""                      , false));
					param.Add(new ReportParameter("BJ3", iJaar.ToString()        , false));
					param.Add(new ReportParameter("BJ4", (iJaar - 1).ToString()  , false));
					param.Add(new ReportParameter("BJ5", (iJaar - 2).ToString()  , false));
				}
				if (Jaar4.IsChecked == true) {
					param.Add(new ReportParameter("BJ1", ""                      , false));
					param.Add(new ReportParameter("BJ2", iJaar.ToString()        , false));
					param.Add(new ReportParameter("BJ3", (iJaar - 1).ToString()  , false));
					param.Add(new ReportParameter("BJ4", (iJaar - 2).ToString()  , false));
					param.Add(new ReportParameter("BJ5", (iJaar - 3).ToString()  , false));
				}
				if (Jaar5.IsChecked == true) {
					param.Add(new ReportParameter("BJ1", iJaar.ToString()        , false));
					param.Add(new ReportParameter("BJ2", (iJaar - 1).ToString()  , false));
					param.Add(new ReportParameter("BJ3", (iJaar - 2).ToString()  , false));
					param.Add(new ReportParameter("BJ4", (iJaar - 3).ToString()  , false));
					param.Add(new ReportParameter("BJ5", (iJaar - 4).ToString()  , false));
				}
			} else {
				param.Add(new ReportParameter("BJ1", iJaar.ToString()             , false));
				param.Add(new ReportParameter("BJ2", (iJaar - 1).ToString()       , false));
				param.Add(new ReportParameter("BJ3", (iJaar - 2).ToString()       , false));
				param.Add(new ReportParameter("BJ4", (iJaar - 3).ToString()       , false));
				param.Add(new ReportParameter("BJ5", (iJaar - 4).ToString()       , false));
			}
			param.Add(new ReportParameter("NewLine", Environment.NewLine, false));
		}
		#endregion

		private void CanClose(object sender, CanExecuteRoutedEventArgs e) {
			e.CanExecute = true;
		}
		private void ExecuteClose(object sender, ExecutedRoutedEventArgs e) {
			this.Close();
		}
		private void CanHelp(object sender, CanExecuteRoutedEventArgs e) {
			e.CanExecute = false;
		}
		private void ExecuteHelp(object sender, ExecutedRoutedEventArgs e) {
		}
		/// <summary>
		/// A year option only applies without compare, so compare is unchecked before the report is
		/// rendered again.
		/// </summary>
		private void Jaar1_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.chkCompare.IsChecked = false;
			this.RenderReport();
		}
		private void Jaar2_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.chkCompare.IsChecked = false;
			this.RenderReport();
		}
		private void Jaar3_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.chkCompare.IsChecked = false;
			this.RenderReport();
		}
		private void Jaar4_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.chkCompare.IsChecked = false;
			this.RenderReport();
		}
		private void Jaar5_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.chkCompare.IsChecked = false;
			this.RenderReport();
		}
		/// <summary>
		/// Compare shows fixed years, so the year options are disabled while it is checked and
		/// enabled again when it is unchecked.
		/// </summary>
		private void chkCompare_Checked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.stkJaren.IsEnabled = false;
			this.RenderReport();
		}
		private void chkCompare_Unchecked(object sender, RoutedEventArgs e) {
			if (!this.canHideAndShowCriteria) {
				return;
			}
			this.stkJaren.IsEnabled = true;
			this.RenderReport();
		}
		private void tvRapporten_MouseDoubleClick(object sender, MouseButtonEventArgs e) {
			e.Handled = true;
		}
		/// <summary>
		/// Folder nodes have no Tag and are ignored. The tree stays disabled until
		/// wfReportViewer_RenderingComplete, and the wait cursor covers the synchronous
		/// RenderReport call.
		/// </summary>
		private void tvRapporten_SelectedItemChanged(object sender, RoutedPropertyChangedEventArgs<object> e) {
			if (tvRapporten.SelectedItem == null) {
				return;
			}

			if ((tvRapporten.SelectedItem as TreeViewItem).Tag == null) {
				return;
			}

			this.tvRapporten.IsEnabled = false;
			Mouse.OverrideCursor = Cursors.Wait;
			this.RenderReport();
			Mouse.OverrideCursor = null;
		}
		private void CanZoom(object sender, CanExecuteRoutedEventArgs eventArgs) {
			eventArgs.CanExecute = true;
		}
		/// <summary>
		/// Toggles between a normal window with the criteria panel and a maximized window without
		/// it. It saves the panel size when hiding and restores it when showing.
		/// </summary>
		private void ExecuteZoom(object sender, ExecutedRoutedEventArgs eventArgs) {
			if (!this.canHideAndShowCriteria) {
				return;
			}

			// The full-screen handlers call this method, so they are detached while it sets
			// chkFullScreen.IsChecked, which stops the call from repeating itself.
			this.chkFullScreen.Checked   -= this.chkFullScreen_Checked;
			this.chkFullScreen.Unchecked -= this.chkFullScreen_Unchecked;

			if (this.ShowCriteria != Visibility.Visible) {
				iHeight                 = currentHeight;
				iWidth                  = currentWidth;
				ShowCriteria            = Visibility.Visible;
				this.WindowState        = WindowState.Normal;
				chkFullScreen.IsChecked = false;
				btnPanelHide.Visibility = Visibility.Visible;
				btnPanelShow.Visibility = Visibility.Collapsed;
			} else {
				currentHeight           = iHeight;
				currentWidth            = iWidth;
				iHeight                 = 0;
				iWidth                  = 0;
				ShowCriteria            = Visibility.Collapsed;
				this.WindowState        = WindowState.Maximized;
				chkFullScreen.IsChecked = true;
				btnPanelHide.Visibility = Visibility.Collapsed;
				btnPanelShow.Visibility = Visibility.Visible;
			}

			this.chkFullScreen.Checked   += this.chkFullScreen_Checked;
			this.chkFullScreen.Unchecked += this.chkFullScreen_Unchecked;
		}
		private void CanPrint(object sender, CanExecuteRoutedEventArgs e) {
			e.CanExecute = true;
		}
		private void ExecutePrint(object sender, ExecutedRoutedEventArgs e) {
		}
		private void chkCompare_MouseDoubleClick(object sender, MouseButtonEventArgs e) {
			e.Handled = true;
		}
		/// <summary>
		/// The full-screen checkbox and the zoom command share one toggle. ExecuteZoom ignores the
		/// null arguments.
		/// </summary>
		private void chkFullScreen_Checked(object sender, RoutedEventArgs e) {
			this.ExecuteZoom(null, null);
		}
		private void chkFullScreen_Unchecked(object sender, RoutedEventArgs e) {
			this.ExecuteZoom(null, null);
		}
		/// <summary>
		/// Hides or shows only the criteria panel, without resizing the window or changing the
		/// full-screen state.
		/// </summary>
		private void btnPanelHide_MouseDown(object sender, MouseButtonEventArgs e) {
			if (!canHideAndShowCriteria) {
				return;
			}

			ShowCriteria            = Visibility.Collapsed;
			btnPanelHide.Visibility = Visibility.Collapsed;
			btnPanelShow.Visibility = Visibility.Visible;
		}
		private void btnPanelShow_MouseDown(object sender, MouseButtonEventArgs e) {
			if (!canHideAndShowCriteria) {
				return;
			}

			ShowCriteria            = Visibility.Visible;
			btnPanelHide.Visibility = Visibility.Visible;
			btnPanelShow.Visibility = Visibility.Collapsed;
		}

		private Visibility ShowCriteria { //Show/Hide criteria panel
			get {
				return (Visibility)GetValue(frmReportViewer._showCriteria);
			}
			set {
				SetValue(frmReportViewer._showCriteria, value);
			}
		}

		private string Bedrijfsnaam {
			get {
				return (string)GetValue(frmReportViewer._bedrijfsNaam);
			}
			set {
				SetValue(frmReportViewer._bedrijfsNaam, value);
			}
		}

		private string Periode {
			get {
				return (string)GetValue(frmReportViewer._periode);
			}
			set {
				SetValue(frmReportViewer._periode, value);
			}
		}

		private double iHeight {
			get {
				return (double)GetValue(frmReportViewer._height);
			}
			set {
				SetValue(frmReportViewer._height, value);
			}
		}

		private double iWidth {
			get {
				return (double)GetValue(frmReportViewer._width);
			}
			set {
				SetValue(frmReportViewer._width, value);
			}
		}

		private string sZoekcode { get; set; }

		private string sGebruiker { get; set; }

		private int iJaar { get; set; }

		private int iPeriode { get; set; }

		/// <summary>
		/// RelatieID of the company as read in the main constructor. It is placed into every query
		/// as {0}, and into the Klanten lookup.
		/// </summary>
		private string iCompany { get; set; }

		/// <summary>
		/// Number of periods in the company's year: 12 by default, or the last week number of iJaar
		/// when the setting is 53.
		/// </summary>
		private int AantalPerioden { get; set; }

		private VerslagCyclus currentVerslagCyclus { get; set; }

		private string Taal { get; set; }

		/// <summary>
		/// Years that go with the entries of gewenstePerioden at the same index.
		/// </summary>
		private int[] gewensteJaren { get; set; }

        private DataTable dtBalans { get; set; }

		private BB_Library.NewDataSet.MeerJarenBalansDataTable dtPrepared { get; set; }

		/// <summary>
		/// Report type parsed from the selected Header text. It is set in RenderReport and read by
		/// createQueryForPeriodeRapportages.
		/// </summary>
		private eRapportTypen CurrentRapportType { get; set; }
	}
}
