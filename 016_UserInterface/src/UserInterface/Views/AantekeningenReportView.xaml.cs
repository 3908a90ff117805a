using Microsoft.Reporting.WinForms;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using UserInterface.MVVM;

namespace UserInterface.Views
{
    /// <summary>
    /// User control zonder MVVM om een Aantekeningen RDLC-rapport te tonen.
    /// Verwacht dat de DataContext een eigenschap zoals "Aantekeningen" bevat
    /// (bv. een ViewModel of een object met een List<Aantekening> eigenschap).
    /// </summary>
    public partial class AantekeningenReportView : UserControl
    {
        public AantekeningenReportView()
        {
            InitializeComponent();
            Loaded += OnLoaded;
        }

        /// <summary>
        /// Runs on Loaded instead of in the constructor because the DataContext is normally not
        /// assigned yet during construction.
        /// </summary>
        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            // Probeer de aantekeningen uit de DataContext te halen
            if (DataContext == null) return;

            // The property name match ignores case, so "aantekeningen" on the DataContext also
            // qualifies.
            var prop = DataContext.GetType().GetProperty("Aantekeningen", System.Reflection.BindingFlags.IgnoreCase | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance);
            if (prop == null) return;

            // Only a List<Aantekening> is accepted; any other collection type, or a null property
            // value, leaves the report empty without an error.
            var aantekeningen = prop.GetValue(DataContext, null) as List<Aantekening>;
            if (aantekeningen == null) return;

            // Stel de report template in
            reportViewer.LocalReport.ReportEmbeddedResource = "UserInterface.Reports.Aantekeningen.rdlc";

            // Stel de report parameters in
            var CriteriaString = ApplicationState.Current.Relatie.ToString();
            // The header text is built from the application state, not from the DataContext.
            var parameters = new List<ReportParameter>
            {
                new ReportParameter("Titel", "Aantekeningen", false),
                new ReportParameter("Aanmaakdatum", DateTime.Today.ToString("D"), false),
                new ReportParameter("UserID", ApplicationState.Current.Gebruiker.VolledigeNaam, false),
                new ReportParameter("CriteriaString", CriteriaString, false),
            };
            // Each parameter name must be declared in the RDLC set just above, so the template has
            // to be assigned first.
            reportViewer.LocalReport.SetParameters(parameters);

            // Zet verwerking op local (geen machinenaam nodig)
            reportViewer.ProcessingMode = ProcessingMode.Local;

            reportViewer.SetDisplayMode(DisplayMode.Normal);
            reportViewer.ZoomMode = ZoomMode.PageWidth;

            //Koppel de data
            var dataBindingList = aantekeningen
               .Select(a => new
               {
                   Categorie = a.Categorie,
                   Jaar = a.Jaar,
                   AanmaakDatum = a.AanmaakDatum,
                   ReactieDatum = a.ReactieDatum,
                   Inhoud = a.Inhoud,
                   Reactie = a.Reactie,
                   IsAfgehandeld = a.IsAfgehandeld,
                   Soort = a.Soort,
                   AanmaakDoorUser = a.AangemaaktDoor != null ? a.AangemaaktDoor.VolledigeNaam : null,
                   GereageerdDoorUser = a.GereageerdDoor != null ? a.GereageerdDoor.VolledigeNaam : null
               });

            // The data source name must match the dataset name declared in the embedded RDLC, or
            // the report has no data to bind.
            var reportSource = new ReportDataSource("dsAantekeningen_tblAantekeningen", dataBindingList);

            reportViewer.LocalReport.DataSources.Add(reportSource);
            // The report is only rendered here, after the template, parameters and data are in
            // place.
            reportViewer.RefreshReport();
        }
    }
}
