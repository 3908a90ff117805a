/*
 * Code-behind for a draggable WPF window that can load a CSV file chosen by the user into a
 * DataTable. It also holds a cancel flag that its Annuleren button sets.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    public partial class frmFileSearch
    {
        readonly Miscelaneous PMmisc = new Miscelaneous();
        readonly ClsFileSearch clsfilesearch = new ClsFileSearch();
        /// <summary>
        /// Set to true by the Annuleren button and never reset here.
        /// </summary>
        public bool bInfoBoxProcedureCancel;

        public frmFileSearch()
        {
            InitializeComponent();
        }

        void Window_ContentRendered(object sender, System.EventArgs e)
        {

        }
        void Window_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.DragMove();
        }
        /// <summary>
        /// Asks the user to pick a CSV file and turns its first line into columns and the remaining
        /// lines into rows. Lines are split on every comma with no handling of quotes, so a quoted
        /// comma creates an extra field. A line with more fields than there are columns throws,
        /// shows an error and returns null. A cancelled dialog also returns null.
        /// </summary>
        public DataTable ConvertCSVtoDataTable(string strFilePath)
        {
            System.Windows.Forms.OpenFileDialog ofd = new System.Windows.Forms.OpenFileDialog
            {
                InitialDirectory = @"d:\",
                Filter = "csv files (*.csv)|*.csv"
            };

            if (ofd.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                if (ofd.FileName != "")
                {
                    // ReadAsLines is lazy, so FirstOrDefault and Skip(1) each open and read the
                    // file separately.
                    var reader = ReadAsLines(ofd.FileName);
                    DataTable csvData = new DataTable();
                    try
                    {
                        string header = reader.FirstOrDefault();
                        if (header != null)
                        {
                            foreach (string column in header.Split(','))
                            {
                                csvData.Columns.Add(column);
                            }
                        }
                        foreach (string row in reader.Skip(1))
                        {
                            csvData.Rows.Add(row.Split(','));
                        }
                        return csvData;
                    }
                    catch (System.Exception ex)
                    {
                        // Serious error
                        PMmisc.msgBoxError("Datatable vult niet." + Environment.NewLine + Environment.NewLine + ".NET foutmelding: " +
                            ex.Message, ex.Message, null);
                        return null;
                    }
                }
                else
                {
                    return null;
                }
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Yields lines one at a time. The reader is disposed when enumeration finishes or is
        /// abandoned, so each new enumeration starts again from the first line.
        /// </summary>
        static IEnumerable<string> ReadAsLines(string filename)
        {
            using (var reader = new StreamReader(filename))
            {
                while (!reader.EndOfStream)
                    yield return reader.ReadLine();
            }
        }

        #region infobox
        private void cmdAnnuleren_Click(object sender, RoutedEventArgs e)
        {
            bInfoBoxProcedureCancel = true;
        }
        private void cmdAnnuleren_MouseMove(object sender, MouseEventArgs e)
        {
            // Clears any application-wide override cursor while the pointer moves over the cancel
            // button.
            Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }
        #endregion
    }
}
