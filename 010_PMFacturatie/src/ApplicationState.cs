using BRANODEX.Configuration;
using BRANODEX.Facturatie.Domain;
using Microsoft.Reporting.WinForms;
using PM_Facturatie.BusinessLogic;

namespace PM_Facturatie
{
    /// <summary>
    /// State of this process that outlives single screens: the signed-in staff member, the
    /// last used filters of the search screens and the report viewer settings.
    /// </summary>
    public class ApplicationState
    {
        private static ApplicationState _current;

        public static ApplicationState Current => _current ?? (_current = new ApplicationState());

        public Personeelslid Gebruiker { get; set; }

        /// <summary>
        /// Read from the settings table on every call, so a change in the settings applies at once.
        /// </summary>
        public bool IsAbonnementenEnabled => InstellingenHelperService.GetIsAbonnementenEnabled();

        /// <summary>
        /// UBL files are made and attached for invoices whose entity asks for them.
        /// </summary>
        public bool IsUblEnabled { get; set; } = true;

        private FiltersFactureren _filtersFactureren;

        // Until a search has stored its own filters, the screens open without searching; the
        // invoicing screen starts from the minimum amount the user saved.
        public FiltersFactureren FiltersFactureren
        {
            get
            {
                return _filtersFactureren ?? (_filtersFactureren = new FiltersFactureren
                {
                    ExecuteOnWindowLoad = false,
                    MinBedrag = ConfigService.Current.GetVariable("BRANODEX-Record", "Facturatie", "FilterVanafBedrag", 0m)
                });
            }
            set { _filtersFactureren = value; }
        }

        public FiltersRegistraties FiltersRegistraties { get; set; } = new FiltersRegistraties { ExecuteOnWindowLoad = false };

        public FiltersOnderhandenWerk FiltersOnderhandenWerk { get; set; } = new FiltersOnderhandenWerk { ExecuteOnWindowLoad = false };

        public FiltersFactuuroverzicht FiltersFactuuroverzicht { get; set; } = new FiltersFactuuroverzicht { ExecuteOnWindowLoad = false };

        public ReportViewerSettings ReportViewerSettings { get; } = new ReportViewerSettings();
    }

    public class ReportViewerSettings
    {
        public DisplayMode DisplayMode { get; set; } = DisplayMode.PrintLayout;
        public ZoomMode ZoomMode { get; set; } = ZoomMode.Percent;
        public int ZoomPercent { get; set; } = 100;
    }

    /// <summary>
    /// Filters shared by the search screens; a search stores them, so the next visit of the
    /// screen searches again with the same values.
    /// </summary>
    public abstract class FiltersBase
    {
        public bool ExecuteOnWindowLoad { get; set; } = true;
        public System.DateTime? Startdatum { get; set; }
        public System.DateTime? Einddatum { get; set; }
        public int? Jaar { get; set; }
        public int? Eindjaar { get; set; }
        public Relatie Relatie { get; set; }
        public Entiteit Entiteit { get; set; }
        public Personeelslid Personeelslid { get; set; }
        public Afdeling Afdeling { get; set; }
        public Werkcode Werkcode { get; set; }
        public Werkcode EindWerkcode { get; set; }
        public Artikel Artikel { get; set; }
        public Artikel EindArtikel { get; set; }
        public Werkcodegroep Werkcodegroep { get; set; }
        public Personeelslid Declarant { get; set; }
        public bool? IsAfspraakfactuur { get; set; }
    }

    public class FiltersFactureren : FiltersBase
    {
        public bool? IsParticulier { get; set; }
        public Relatie FactuurNaarRelatie { get; set; }
        public bool? IsAkkoord { get; set; }
        public decimal MinBedrag { get; set; }
        public bool IsMinBedragEnabled { get; set; }
        public bool? IsUitgesteld { get; set; }
        public bool? IsNegatiefSaldo { get; set; }
    }

    public class FiltersRegistraties : FiltersBase
    {
        public Registratiestatus Registratiestatus { get; set; }
        public int? ID { get; set; }
        public bool? IsDirect { get; set; }
        public int? MaxCount { get; set; }
    }

    public class FiltersOnderhandenWerk : FiltersBase
    {
        public bool IsOhw { get; set; }
        public bool? IsActieveRelaties { get; set; }
    }

    public class FiltersFactuuroverzicht : FiltersBase
    {
        public string Zoektekst { get; set; }
        public FactuurstatusFilter Status { get; set; }
        public FactuurverschilFilter VerschilFilter { get; set; }
        public FactuurverschilStatus VerschilStatus { get; set; }
    }
}
