/*
 * Saves and restores the column order of a WPF ListView with a GridView, using configuration
 * variables named after the list view and each column header. Each variable holds "default, new",
 * where the first number is the column's original position and the second is the position chosen
 * by the user, or -1 if none was stored. InitialiseerListViewColumnOrder records the defaults on
 * first use and otherwise applies the stored custom order,
 * WegschrijvenListViewCustomizedColumnOrder stores the current positions as the new order, and
 * VerwijderenListViewColumnOrder removes the variables. The two restore methods share
 * UitvoerenOphalenColumnOrder, which parses the stored values, sorts them and moves the columns to
 * match.
 */
using System;
using System.Data;
using System.Windows.Controls;
using BRANODEX.Configuration;

namespace BRANODEX
{
    /// <summary>
    /// Keeps no state between calls apart from the message helper; every position is read from and
    /// written to ConfigService.
    /// </summary>
    public class clsCustomizeListViewColumnOrder
    {
        #region // VARIABELEN
        /// <summary>
        /// Used only to show a message box when restoring an order fails.
        /// </summary>
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        #endregion

        #region // INITIALISEREN LISTVIEW COLUMNORDER

        /// <summary>
        /// The variable of the named first column acts as the marker that tells whether this list
        /// view has been initialised.
        /// </summary>
        public void InitialiseerListViewColumnOrder(string sApplicationName, string sForm, ListView lvw, string sNaamEersteKolom)
        {
            string sInitialiseerCustomized = "";
            // A missing variable and a failed lookup are both treated as "No", meaning not yet
            // initialised.
            try { sInitialiseerCustomized = ConfigService.Current.GetVariable<string>(sApplicationName, sForm, lvw.Name + "_" + sNaamEersteKolom, "No").ToString(); } catch { sInitialiseerCustomized = "No"; }

            // On first use, each column's current index is stored as its default, with -1 for the
            // new position.
            if (sInitialiseerCustomized == "No")
            {
                #region // OPHALEN DEFAULT COLUMN ORDER EN OPSLAAN IN TABEL
                GridView grd = lvw.View as GridView;
                string sThisHeader = "";
                int iCounter = -1;
                // The counter goes up before a header that cannot be read is skipped, so stored
                // indices still match the real column positions.
                foreach (GridViewColumn column in grd.Columns)
                {
                    iCounter++;
                    try { sThisHeader = column.Header.ToString(); } catch { continue; }

                    // Waarde: DefaultVolgorde, NieuweVolgorde (-1 = niet gebruikt)
                    ConfigService.Current.SetVariable<string>(sApplicationName, sForm, lvw.Name + "_" + sThisHeader, iCounter.ToString() + ", -1");
                }

                #endregion
            }
            else if (sInitialiseerCustomized == "0, -1")
            { }
            else
            {
                // Any marker value other than "No" or "0, -1" means a custom order exists, so it
                // is applied.
                OphalenListViewCustomizedColumnOrder(sApplicationName, sForm, lvw);
            }
        }
        #endregion

        #region // OPHALEN DEFAULT KOLOMVOLGORDE

        /// <summary>
        /// Puts the columns back in the order they had when first initialised.
        /// </summary>
        public void OphalenListViewDefaultColumnOrder(string sApplicationName, string sForm, ListView lvw)
        {
            UitvoerenOphalenColumnOrder("Default", sApplicationName, sForm, lvw);
        }
        #endregion

        #region // OPHALEN CUSTOMIZED KOLOMVOLGORDE

        /// <summary>
        /// Applies the positions last saved by WegschrijvenListViewCustomizedColumnOrder; columns
        /// stored with -1 are not moved.
        /// </summary>
        public void OphalenListViewCustomizedColumnOrder(string sApplicationName, string sForm, ListView lvw)
        {
            UitvoerenOphalenColumnOrder("Customized", sApplicationName, sForm, lvw);
        }
        #endregion

        #region // UITVOEREN OPHALEN KOLOMVOLGORDE

        /// <summary>
        /// First builds a table of header, default position and new position for every column that
        /// has a variable, then moves the columns according to that table sorted on the chosen
        /// position.
        /// </summary>
        private void UitvoerenOphalenColumnOrder(string sCategorie, string sApplicationName, string sForm, ListView lvw)
        {
            DataTable dtVarWaarden = new DataTable();

            dtVarWaarden.Columns.Add("Header");
            dtVarWaarden.Columns.Add("DefaultWaarde", typeof(int));
            dtVarWaarden.Columns.Add("NieuweWaarde", typeof(int));

            #region // VULLEN VAN DATATABLE VOOR SORTEREN
            GridView grd = lvw.View as GridView;
            string sThisHeader = "";
            int iCounter = -1;
            foreach (GridViewColumn column in grd.Columns)
            {
                iCounter++;
                try { sThisHeader = column.Header.ToString(); } catch { continue; }

                // Waarde: KolomDefaultVolgorde, KolomNieuweVolgorde
                string sVar = "";
                // Columns without a stored variable get no row and are left where they are.
                try { sVar = ConfigService.Current.GetVariable<string>(sApplicationName, sForm, lvw.Name + "_" + sThisHeader, "No").ToString(); } catch { sVar = "No"; }

                if (sVar != "No")
                {
                    int sDefaultWaarde = 0;
                    int sNieuweWaarde = 0;

                    try
                    {
                        // The parser expects one- or two-digit numbers around ", ": "3, 12" gives
                        // 3 and 12, "10, 4" gives 10 and 4, and "0, -1" gives 0 and -1; any other
                        // length leaves the new position at 0.
                        int iOffsetKomma = sVar.IndexOf(",");

                        if (iOffsetKomma == 1)
                        {
                            sDefaultWaarde = Convert.ToInt32(sVar.Substring(0, 1));
                            if (sVar.Length == 4)
                            {
                                sNieuweWaarde = Convert.ToInt32(sVar.Substring(3, 1));
                            }
                            else if (sVar.Length == 5)
                            {
                                sNieuweWaarde = Convert.ToInt32(sVar.Substring(3, 2));
                            }
                        }
                        else if (iOffsetKomma == 2)
                        {
                            sDefaultWaarde = Convert.ToInt32(sVar.Substring(0, 2));
                            if (sVar.Length == 5)
                            {
                                sNieuweWaarde = Convert.ToInt32(sVar.Substring(4, 1));
                            }
                            else if (sVar.Length == 6)
                            {
                                sNieuweWaarde = Convert.ToInt32(sVar.Substring(4, 2));
                            }
                        }

                        // A value that does not convert throws into the empty catch, so that
                        // column's row is dropped.
                        DataRow row = dtVarWaarden.NewRow();
                        row["Header"] = sThisHeader;
                        row["DefaultWaarde"] = sDefaultWaarde;
                        row["NieuweWaarde"] = sNieuweWaarde;
                        dtVarWaarden.Rows.Add(row);
                    }
                    catch
                    { }
                }
            }
            #endregion

            try
            {
                #region // SORTEREN DATATABLE OP DEFAULTVOLGORDE OF NIEUWE VOLGORDE
                DataRow[] rijen = null;
                // Rows are sorted in ascending order, so columns are placed from left to right and
                // later moves do not disturb positions already set.
                if (sCategorie == "Default")
                {
                    rijen = dtVarWaarden.Select(null, "DefaultWaarde"); // SORTEREN OP DEFAULT KOLOMVOLGORDE
                }
                else if (sCategorie == "Customized")
                {
                    rijen = dtVarWaarden.Select(null, "NieuweWaarde"); // SORTEREN OP CUSTOMIZED KOLOMVOLGORDE
                }
                #endregion

                #region // VERWERKEN DEFAULT OF CUSTOMIZED KOLOMVOLGORDE
                // The columns are searched again for each row because earlier moves change every
                // column's index.
                foreach (DataRow row in rijen)
                {
                    grd = lvw.View as GridView;

                    #region // VERWERKEN GERANGSCHIKTE KOLOMMEN
                    iCounter = -1;
                    foreach (GridViewColumn column in grd.Columns)
                    {
                        sThisHeader = column.Header?.ToString();
                        iCounter++;
                        // Headers are matched by text, so two columns with the same header text
                        // would share a single variable.
                        if (sThisHeader == row["Header"].ToString())
                        {
                            int thisDefaultVolgorde = Convert.ToInt32(row["DefaultWaarde"]);
                            int thisNieuweVolgorde = Convert.ToInt32(row["NieuweWaarde"]);
                            int thisBestaandeVolgorde = iCounter;

                            if (sCategorie == "Default")
                            {
                                if (thisBestaandeVolgorde != thisDefaultVolgorde)
                                {
                                    // Move takes the column out of its current index and puts it
                                    // at the target index.
                                    grd.Columns.Move(thisBestaandeVolgorde, thisDefaultVolgorde);
                                }
                            }
                            else if (sCategorie == "Customized")
                            {
                                // A stored -1 means no custom position, so that column stays where
                                // it is.
                                if (thisBestaandeVolgorde != thisNieuweVolgorde && thisNieuweVolgorde != -1)
                                {
                                    grd.Columns.Move(thisBestaandeVolgorde, thisNieuweVolgorde);
                                }
                            }
                            break;
                        }
                    }
                    grd = null;
                    #endregion
                }
                #endregion
            }
            catch (Exception err)
            {
                // Any failure while sorting or moving is shown to the user instead of being
                // thrown.
                PMmisc.msgBoxError("Fout bij lezen van kolomvolgorde van " + lvw.Name + "!" + Environment.NewLine + Environment.NewLine + ".NET melding: " + err.Message, "", null);
            }
        }
        #endregion

        #region // WEGSCHRIJVEN CUSTOMIZED KOLOMVOLGORDE

        /// <summary>
        /// Only columns that already have a variable are updated, so
        /// InitialiseerListViewColumnOrder must have run first.
        /// </summary>
        public void WegschrijvenListViewCustomizedColumnOrder(string sApplicationName, string sForm, ListView lvw)
        {
            GridView grd = lvw.View as GridView;
            string sThisHeader = "";
            int iCounter = -1;

            foreach (var column in grd.Columns)
            {
                iCounter++;
                try { sThisHeader = column.Header.ToString(); } catch { continue; }

                // Waarde: KolomDefaultVolgorde, KolomNieuweVolgorde
                string sThisValue = "";
                // The stored default position is read back so that it is kept unchanged in the
                // rewritten value.
                try { sThisValue = ConfigService.Current.GetVariable<string>(sApplicationName, sForm, lvw.Name + "_" + sThisHeader, "No").ToString(); } catch { sThisValue = "No"; }

                if (sThisValue != "No")
                {
                    int sOudeVolgorde = 0;

                    try
                    {
                        int iOffsetKomma = sThisValue.IndexOf(",");

                        if (iOffsetKomma == 1)
                        {
                            sOudeVolgorde = Convert.ToInt32(sThisValue.Substring(0, 1));
                        }
                        else if (iOffsetKomma == 2)
                        {
                            sOudeVolgorde = Convert.ToInt32(sThisValue.Substring(0, 2));
                        }

                        // Writes "default, current index", so the next restore of the customised
                        // order puts the column back at this index.
                        ConfigService.Current.SetVariable<string>(
                            sApplicationName,
                            sForm,
                            lvw.Name + "_" + sThisHeader, sOudeVolgorde.ToString() + ", " + iCounter.ToString());
                    }
                    catch
                    { }
                }
            }
        }
        #endregion

        #region // VERWIJDEREN COLUMNORDER VARIABELEN

        /// <summary>
        /// Removes one variable per column with a header; the removal happens only if the
        /// two-argument form of the lookup succeeds and does not return "No".
        /// </summary>
        public void VerwijderenListViewColumnOrder(string sApplicationName, string sForm, ListView lvw, string sNaamEersteKolom)
        {
            string sInit = "";
            try { sInit = ConfigService.Current.GetVariable<string>(sApplicationName, sForm).ToString(); } catch { sInit = "No"; }
            if (sInit != "No")
            {
                GridView grd = lvw.View as GridView;
                foreach (GridViewColumn column in grd.Columns)
                {
                    // Columns without a header never received a variable, so they are skipped.
                    if (column.Header == null) continue;
                    string sThisHeader = column.Header.ToString();
                    ConfigService.Current.RemoveVariable(sApplicationName, sForm, lvw.Name + "_" + sThisHeader);
                }
            }
        }
        #endregion
    }
}
