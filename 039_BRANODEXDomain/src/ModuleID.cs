namespace BRANODEX.Domain
{
    /// <summary>
    /// The applications of the suite that ModuleService can start.
    /// </summary>
    public enum ModuleID
    {
        AOIC,
        Balance,
        Balansbase,
        CalnoTec,
        DallaLia,
        DigiRecord,
        Dossier,
        Facturatie,
        Facturatie_V2,
        FacturenExport,
        FenriRa,
        FlameDagRegistratie,
        FlameFacturatie,
        FlameMailModule,
        FlameOmzetbelasting,
        FlameRelatieBeheer,
        FlameRelaties,
        FlameSbrManager,
        FlameScan,
        FlameSdzaak,
        FlameUren,
        FlameVwiA2009,
        Flame_Uren,
        GebruikersBeheer,
        Geleidestaten,
        Jaarrekeningen,
        PmCrm,
        PmOnline,
        PmPortal,
        Rapportagegegevens,
        Record,
        Relaties,
        Report,
        SBR,
        SbrRapportage,
        SolneTor,
        Tallano,
        TokenManager,
        TransactiePoortViewer,
        Vennootschapsbelasting,
        Voortgang,
        WerkprogrammaAuditPlan
    }
}
