/*
 * Data record of installation, SQL Server and database figures, sent by
 * sendUpdateManagerStatistics inside StatisticsTokenPmUdateManager. Most numeric and boolean
 * members are nullable, so a figure that was not collected can stay unset instead of being
 * reported as zero or false. Its properties are public, settable and parameterless-constructible,
 * which XmlSerializer needs to write and read them.
 */
using System;

namespace BRANODEX.Services.Statistics
{
    public class serviceUpdateManagerUsageRecord
    {
        public Nullable<DateTime> Datum { get; set; }
        public string LicentieNummer { get; set; }
        public string DomeinNaam { get; set; }
        public string Hostnaam { get; set; }
        /// <summary>
        /// sendUpdateManagerStatistics replaces any caller value with the WMI version text, or with
        /// a fixed error text when that lookup fails.
        /// </summary>
        public string WindowsVersie { get; set; }
        public string OfficeVersie { get; set; }
        public string SqlVersie { get; set; }
        public Nullable<bool> HandmatigeUpdate { get; set; }  
        public string UpdateManagerVersie { get; set; }   
        public Nullable<bool> dataCollectionDenied { get; set; }    
        public string WindowsSystemDirectory { get; set; }
        public Nullable<bool> TerminalServer { get; set; }
        public Nullable<bool> Office32Bit { get; set; }
        public string PathMachineInstellingen { get; set; }
        public string PathOfficeIntegration { get; set; }
        public string DatabaseNaam { get; set; }
        public Nullable<int> AantalActieveGebruikers { get; set; }
        public string Sql_editie { get; set; }    
        public string SqlServerLanguage { get; set; }    
        /// <summary>
        /// File and log sizes are strings here, unlike the integer counts that follow.
        /// </summary>
        public string PM_RecordFileSize { get; set; }    
        public string PM_RecordLogSize { get; set; }    
        public Nullable<int> AantalKlanten { get; set; }    
        public Nullable<int> AantalDagregistraties { get; set; }    
        public Nullable<int> AantalDocumentRegistraties { get; set; }    
        public Nullable<int> AantalEntiteiten { get; set; }    
        public Nullable<int> AantalFacturen { get; set; }    
        public Nullable<int> AantalGeleideAccControle { get; set; }    
        public Nullable<int> AantalPM_Reports { get; set; }    
        public Nullable<int> AantalPersonen { get; set; }    
        public Nullable<int> AantalRelatiePersonen { get; set; }    
        public Nullable<int> AantalVoortgangsActies { get; set; }    
        public Nullable<int> AantalBerichten { get; set; }    
        public string PmDbVersie { get; set; }    
        /// <summary>
        /// Set to true by sendUpdateManagerStatistics only when reading the Windows version
        /// succeeds.
        /// </summary>
        public Nullable<bool> IsFramework48 { get; set; }    
        public string LocationDigitaalDossier { get; set; }
        public string LocationFactuurDossier { get; set; }
        public Nullable<int> AantalFacturenMetPdfData { get; set; }
        public Nullable<int> DataSizeFacturenMetPdfData { get; set; }
        public Nullable<int> AantalFactuurAfspraken { get; set; }    
        public Nullable<int> AantalActieveFactuurAfspraken { get; set; }    
    }
}
