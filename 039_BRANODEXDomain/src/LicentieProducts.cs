/*
 * Builds an in-memory catalogue of licence product records and lets callers split it by whether
 * each record belongs in the summary. The constructor fills LicentieProducten once per instance
 * with fixed entries. The summary set comes first, each with an Order and in a few cases
 * ShowUserCount; the non-summary set follows and leaves both at their defaults.
 * GetLicentieProducts reads whatever the list holds at call time and returns a new filtered list
 * in insertion order, so changes made through the public property, or to the list itself, show up
 * in later calls. Nothing is shared between instances, because each one builds its own list.
 */
using System.Collections.Generic;
using System.Linq;


namespace BRANODEX.Domain
{
    /// <summary>
    /// Holds no state but the product list. Nothing here loads or saves it, so the catalogue lives
    /// only as long as the instance and is rebuilt from the constructor's fixed entries each time
    /// one is created.
    /// </summary>
    public class LicentieProducts
    {

        /// <summary>
        /// Public, settable and mutable, so callers may add, remove or replace the whole list.
        /// Entries are not keyed: ProductNumber and Description can repeat (both 860 entries, for
        /// instance). Setting this to null makes GetLicentieProducts throw, because Where rejects a
        /// null source with ArgumentNullException.
        /// </summary>
        public List<LicentieProduct> LicentieProducten { get; set; }

        /// <summary>
        /// Returns a fresh list on each call, filtered on the flag but never sorted, so entries
        /// keep their insertion order rather than their Order value. On a new instance
        /// GetLicentieProducts(true) starts 60, 90, 100, which puts RECCRM (Order 1) third. A
        /// caller that wants display order has to sort by Order itself. A null element in the list
        /// would make the lambda throw NullReferenceException.
        /// </summary>
        public List<LicentieProduct> GetLicentieProducts(bool PartOfSummary)
        {
           
            // The two branches test opposite conditions on the same flag, so together the true and
            // false results put every entry of the list in exactly one of the two.
            if (PartOfSummary)
            {
                // ToList runs the query immediately, so the caller gets a snapshot. Later adds or
                // removals on LicentieProducten do not reach a list already returned. The
                // LicentieProduct objects themselves are shared with the catalogue, though, so
                // editing one through either list changes both.
                return this.LicentieProducten.Where(x => (x.PartOfSummary)).ToList();
            }
            else
            {
                // Non-summary entries all carry Order 0 from the constructor. Sorting this result
                // by Order with a stable sort such as LINQ OrderBy therefore leaves its insertion
                // order unchanged.
                return this.LicentieProducten.Where(x => (!x.PartOfSummary)).ToList();
            }
        }

        /// <summary>
        /// Fills the catalogue in two blocks, each in ascending ProductNumber: summary entries from
        /// 60 to 599, then non-summary entries from 61 to 996. Because GetLicentieProducts does not
        /// sort, this insertion order is what callers see unless they reorder. A new entry that
        /// omits PartOfSummary defaults to false and lands in the non-summary result.
        /// </summary>
        public LicentieProducts()
        {
            LicentieProducten = new List<LicentieProduct>();
            // Summary entries carry an Order between 1 and 40, used as a ranking value. The values
            // have gaps (3 is unused, for example) and one tie, so only their relative size
            // matters, not their continuity.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 60, Code = "SBRWON", Description = "PM SBR voor Woningcorporaties", PartOfSummary = true, Order = 35 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 90, Code = "REC", Description = "Kantoorlicentie PM-Record en PM Report (single-user)", PartOfSummary = true, Order = 40 });
            // ShowUserCount is set on this entry and on 300 and 310, and on no other entry.
            // Anything keyed on that flag therefore applies to exactly these three summary
            // products.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 100, Code = "RECCRM", Description = "PM Record CRM", PartOfSummary = true, Order = 1, ShowUserCount = true });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 110, Code = "RECHRM", Description = "PM Record HRM", PartOfSummary = true, Order = 8 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 120, Code = "RECTI", Description = "PM Record Time & Invoice", PartOfSummary = true, Order = 5 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 125, Code = "RECTIMER", Description = "PM Record Timer", PartOfSummary = true, Order = 13 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 129, Code = "RECEXPINV", Description = "PM Record Export Invoice", PartOfSummary = true, Order = 15 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 140, Code = "RECFILE", Description = "PM Record File", PartOfSummary = true, Order = 6 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 150, Code = "RECSCAN", Description = "PM Record Scan & Organize", PartOfSummary = true, Order = 12 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 170, Code = "RECPROG", Description = "PM Record Voortgang", PartOfSummary = true, Order = 7 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 180, Code = "ACT", Description = "GaldaRio", PartOfSummary = true, Order = 10 });
            // Order 9 is also used by 400 (RECPMTP). With a stable sort such as LINQ OrderBy the
            // tie keeps list order, so this entry comes before 400.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 190, Code = "RECAUD", Description = "PM Record Audit Plan", PartOfSummary = true, Order = 9 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 200, Code = "RECBB", Description = "PM Record TordeLix", PartOfSummary = true, Order = 4 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 300, Code = "REPBV", Description = "PM Report BV-NV, publicatiestukken en AVA", PartOfSummary = true, Order = 20, ShowUserCount = true });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 310, Code = "REPEENMAN", Description = "PM Report Eenmanszaak-VOF-Stichting-Vereniging", PartOfSummary = true, Order = 21, ShowUserCount = true });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 330, Code = "REPAGRO", Description = "PM Report Agro", PartOfSummary = true, Order = 23 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 340, Code = "REPENG", Description = "PM Report Engelstalige versie", PartOfSummary = true, Order = 22 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 370, Code = "REPCONS", Description = "PM Report Consolidatie 1-3", PartOfSummary = true, Order = 24 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 375, Code = "REPCONSUITBR", Description = "PM Report Consolidatie >3 (uitbreiding per 3 werkmaatschappijen)", PartOfSummary = true, Order = 25 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 380, Code = "REPFISCAFAS", Description = "PM Report Export Fiscaal - Afas Profit", PartOfSummary = true, Order = 27 });
            // Order does not follow ProductNumber here: 381 has Order 26 while 380 has 27. Sorting
            // by Order puts 381 ahead of 380, the reverse of their list order.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 381, Code = "REPFISCELS", Description = "PM Report Export Fiscaal - Elsevier Nextens", PartOfSummary = true, Order = 26 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 382, Code = "REPFISCKLUWCOMP", Description = "PM Report Export Fiscaal - Avanzer Aangifte voorheen Kluwer KBP", PartOfSummary = true, Order = 28 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 384, Code = "REPFISCSDU", Description = "PM Report Export Fiscaal - Sdu Belasting Office", PartOfSummary = true, Order = 29 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 385, Code = "REPFISCTECKNOW", Description = "PM Report Export Fiscaal - Tecknow", PartOfSummary = true, Order = 30 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 387, Code = "REPFISCUNIT4GEMAK", Description = "PM Report Export Fiscaal - Fiscaal Gemak", PartOfSummary = true, Order = 31 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 388, Code = "REPFISCFISCONLINE", Description = "PM Report Export Fiscaal - Fiscaal-online.nl", PartOfSummary = true, Order = 32 });
            // Its Order of 9 ties with 190. Sorted by Order, it falls between 110 (Order 8) and
            // 180 (Order 10), far from its ProductNumber neighbours at 420 and above.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 400, Code = "RECPMTP", Description = "PM SBR Manager", PartOfSummary = true, Order = 9 });
            // Same Description as the non-summary entry 425, but with a different Code,
            // ProductNumber and flag. Matching on Description alone cannot tell the two apart;
            // Code or ProductNumber can.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 420, Code = "REPXBRLPUBS", Description = "PM SBR Publicatiestukken KvK Micro en Klein", PartOfSummary = true, Order = 33 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 445, Code = "RECXBRLKRED", Description = "PM SBR Kredietrapportage Banken", PartOfSummary = true, Order = 37 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 450, Code = "RECXBRLBTW", Description = "PM SBR Aangifte BTW, ICP en Suppletie", PartOfSummary = true, Order = 36 });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 500, Code = "OFFINTG", Description = "PM Office Integration", PartOfSummary = true, Order = 11 });
            // Last summary entry. Its Order of 2 places it second, right after 100, once the
            // summary list is sorted by Order.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 599, Code = "RECENT", Description = "PM Record Extra Entiteit", PartOfSummary = true, Order = 2 });

            // Non-summary products follow, grouped by number range. Their descriptions are free
            // text, and several repeat: "BRANODEX Cloud Gebruikersaccount" appears for 71, 72 and
            // 84, and "BRANODEX Docstream" for 880 and 881.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 61, Code = "SBRWONXTRA", Description = "Extra gebruiker PM SBR voor Woningcorporaties", PartOfSummary = false });
            // Non-summary entries set neither Order nor ShowUserCount, so they keep 0 and false.
            // Sorting the whole list by Order would therefore put all of them ahead of every
            // summary entry.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 62, Code = "SBRWONXTRAGRATIS", Description = "Extra gebruiker PM SBR voor Woningcorporaties (gratis)", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 70, Code = "BUNDCLOUD", Description = "PM Cloud", PartOfSummary = false });
            // Both this entry and 72 have the same Description as 84. Code and ProductNumber are
            // the only fields that distinguish these three records.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 71, Code = "CLOUDHARD", Description = "PM Cloud Gebruikersaccount", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 72, Code = "CLOUDMICROS", Description = "PM Cloud Gebruikersaccount", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 82, Code = "BUNDCLOUDPMSOFT", Description = "PM Software", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 83, Code = "CLOUDMSSOFT", Description = "PM Cloud MS-Software", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 84, Code = "CLOUDHARD1", Description = "PM Cloud Gebruikersaccount", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 85, Code = "CLOUDHUURSERVER", Description = "Huur Dedicated Server", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 86, Code = "CLOUDOPSLAG", Description = "Huur Primaire dataopslag per blok van 50 Gb.", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 87, Code = "CLOUDBACKUP", Description = "Huur Backupruimte HDD per 100 Gb.", PartOfSummary = false });

            // The 91 to 99 numbers sit between the summary numbers 90 and 100. Summary membership
            // is therefore not tied to number ranges; only the PartOfSummary flag decides which
            // result an entry lands in.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 91, Code = "PREMIUMCIJFERMEESTE1", Description = "Premium-pakket CijferMeester (tijdelijke licentie zonder SBR)", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 92, Code = "KUBUSTM40", Description = "PM gebruiksrecht per vestiging t/m de 40e KUBUS-vestiging", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 93, Code = "KUBUSVA41", Description = "PM gebruiksrecht per vestiging vanaf de 41e KUBUS-vestiging", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 94, Code = "KUBUSKANTOOR", Description = "PM gebruiksrecht Kubus kantoor", PartOfSummary = false });
            // The description text, angle brackets included, is stored verbatim. Nothing in this
            // class substitutes, parses or otherwise processes it.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 99, Code = "RECVT", Description = "PM Record <<VRIJE TEKST>>", PartOfSummary = false });

            // 130 and 160 fall between the summary numbers 120, 140 and 170, another case where
            // neighbouring numbers end up in different GetLicentieProducts results.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 130, Code = "RECPLAN", Description = "PM Record Planning & Control", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 160, Code = "RECDOSSMAN", Description = "PM Record DossierManager", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 205, Code = "RECBBBUDGET", Description = "PM Record TordeLix Budgetten", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 210, Code = "REPKOP", Description = "PM Report Koppeling", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 350, Code = "REPUITK", Description = "PM Report Uitkeringtoets", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 360, Code = "REPCOMM", Description = "PM Report Communicator", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 365, Code = "REPCOMMEXACT", Description = "PM Report Exact Communicator", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 410, Code = "WEBSBR", Description = "PM SBR Webmanager", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 425, Code = "SBRPUBSKLN", Description = "PM SBR Publicatiestukken KvK Micro en Klein", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 430, Code = "SBRPUBSMID", Description = "PM SBR Publicatiestukken KvK Middelgroot", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 440, Code = "SBRKREDKLN", Description = "PM SBR Kredietrapportage Klein", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 441, Code = "SBRKREDMID", Description = "PM SBR Kredietrapportage Middelgroot", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 460, Code = "SBRCBS", Description = "PM SBR CBS Rapportages", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 491, Code = "SBRJRKKLN", Description = "PM SBR Jaarrekening Micro en Klein", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 492, Code = "SBRJRKMID", Description = "PM SBR Jaarrekening Middelgroot", PartOfSummary = false });
            // Descriptions are stored exactly as written. The class applies no trimming, length
            // limit or validation to any field.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 494, Code = "SBRDUO", Description = "PM SBR OCW / DUO (Ministerie van Onderwijs, Cultuur en Wetenschap / Dienst Uitvoering Onderwijs", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 495, Code = "SBRZORG", Description = "PM SBR voor Zorginstellingen", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 501, Code = "OFFINTGXTRA", Description = "PM Office Integration Extra Gebruikerslicentie", PartOfSummary = false });

            // Each record stands alone. No entry refers to another one, so any relation between an
            // extra-user entry and a base product has to be worked out by callers, not by this
            // class.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 510, Code = "RECXTRA", Description = "PM Record Extra Gebruiker", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 515, Code = "RECXTRAREPORT", Description = "PM Record Gebruiker t.b.v. PM Report", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 520, Code = "RECXTRAPART", Description = "PM Record Parttime Gebruiker", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 525, Code = "RECXTRANAME", Description = "PM Record Extra Naam", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 550, Code = "REPXTRA", Description = "PM Report Extra Gebruiker", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 555, Code = "REPXTRAPART", Description = "PM Report Parttime Gebruiker", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 560, Code = "REPXTRASECR", Description = "PM Report Secretariaat (read only)", PartOfSummary = false });
            
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 600, Code = "PMCRMBASIS", Description = "PM CRM Basis", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 605, Code = "PMCRMPRO", Description = "PM CRM Pro", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 610, Code = "PMCRMKVK", Description = "PM CRM Koppeling met Kamer voor Koophandel", PartOfSummary = false });
            
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 800, Code = "DIGIRBASISDOS", Description = "DigiRecord: Basispakket op basis van het aantal dossiers", PartOfSummary = false });
            // This description and the next two begin with ". ", and the 855 entry ends with a
            // space. The strings are kept as they are, so displays and equality checks on
            // Description see those characters.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 810, Code = "DIGIRBASISGBR", Description = ". DigiRecord: Basispakket op basis van het aantal gebruikers", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 811, Code = "DIGIRXGBRINT", Description = ". DigiRecord: Extra gebruikers intern", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 812, Code = "DIGIRXGBREXT", Description = ". DigiRecord: Extra gebruikers extern", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 820, Code = "DIGIRXDOSS", Description = "DigiRecord: Extra dossiers", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 825, Code = "DIGIRXGBS", Description = "DigiRecord: Extra opslagcapaciteit (per 10 GB)", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 830, Code = "DIGIRLOGO", Description = "DigiRecord: Eigen logo en welkomsttekst", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 835, Code = "DIGIRWEBS", Description = "DigiRecord: Inloggen via eigen website", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 840, Code = "DIGIRCOMP", Description = "DigiRecord: Compensatie kosten oorspronkelijke dossiers", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 845, Code = "DIGIRFREE", Description = "DigiRecord: Gratis dossiers", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 850, Code = "DIGIRKORT", Description = "DigiRecord: Korting", PartOfSummary = false });

            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 855, Code = "YOURFILE", Description = "YourFile-dossier ", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 860, Code = "AOIC", Description = "Gebruikslicentie AOIC.nl", PartOfSummary = false });
            // Reuses ProductNumber 860 from the AOIC entry above, so ProductNumber is not a unique
            // key. A First lookup on 860 returns AOIC, a Single lookup throws
            // InvalidOperationException, and ToDictionary keyed on ProductNumber throws
            // ArgumentException on the second 860.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 860, Code = "NOABNKS", Description = "NOAB NKS", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 861, Code = "AOICADMIN", Description = "Beheerder NOAB Kwaliteitshandboek", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 862, Code = "AOICGEBR", Description = "Gebruiker AOIC.nl", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 863, Code = "AOICHANDBOEK", Description = "AOIC.nl - Kwaliteitshandboek NOAB", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 870, Code = "ICMOARE", Description = "ISEEMORE", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 875, Code = "FAME", Description = "Gebruikslicentie PM Fame", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 880, Code = "DOCSTREAM", Description = "PM Docstream", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 881, Code = "PM-DOCSTREAM", Description = "PM Docstream", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 885, Code = "PMTOP", Description = "PM TOP licentie", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 890, Code = "EXACT", Description = "Exact PM Licentie", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 891, Code = "EXACTMEEKIJK", Description = "Exact PM meekijklicentie", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 895, Code = "HITLID", Description = "HIT Lidmaatschap (incl. 1 gebruiker handboek AOIC.nl)", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 901, Code = "PMGEBR", Description = "Gebruiksrecht PM Software", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 909, Code = "ZDIGIRECPROMO", Description = "DigiRecord.nl: 5 gratis dossiers", PartOfSummary = false });

            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 970, Code = "ESCROW", Description = "Escrow-overeenkomst", PartOfSummary = false });

            // The discount entries are ordinary non-summary records with no amount or sign.
            // Nothing in this class treats them differently from any other product.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 980, Code = "PMKORTINGLIC", Description = "Korting", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 981, Code = "PMKORTINGLICX", Description = "Extra korting", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 982, Code = "PMKORTINGLICT", Description = "Tijdelijke korting", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 989, Code = "PMKORTINGGEBR", Description = "Korting op gebruiksrecht", PartOfSummary = false });

            // The descriptions in the 990s are kept verbatim, numbering prefixes included. 991 and
            // 992 share one Description, as do 995 and 996, so only Code and ProductNumber tell
            // each pair apart.
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 990, Code = "PMTERM", Description = "1) TOTAALBEDRAG, AANTAL -1, ALLEEN OP DE EENMALIGE FACTUUR", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 991, Code = "PMTERMIJN1", Description = "2) PERDIODIEK DEELBEDRAG, AANTAL +1, BASISVERGOEDING OVERSLAAN", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 992, Code = "PMTERMIJN2", Description = "2) PERDIODIEK DEELBEDRAG, AANTAL +1, BASISVERGOEDING OVERSLAAN", PartOfSummary = false });

            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 995, Code = "PMINCASSO1", Description = "3) PERDIODIEK RENTEBEDRAG, AANTAL +1, BASISVERGOEDING OVERSLAAN", PartOfSummary = false });
            LicentieProducten.Add(new LicentieProduct() { ProductNumber = 996, Code = "PMINCASSO2", Description = "3) PERDIODIEK RENTEBEDRAG, AANTAL +1, BASISVERGOEDING OVERSLAAN", PartOfSummary = false });

        }

        /// <summary>
        /// Plain data holder with auto-properties and no change notification or validation. It is
        /// nested, so outside code names it LicentieProducts.LicentieProduct. An instance made
        /// without initializers has ProductNumber 0, Order 0, both flags false, and null Code and
        /// Description.
        /// </summary>
        public class LicentieProduct
        {
            public int ProductNumber { get; set; }
            public string Code { get; set; }
            public string Description { get; set; }
            /// <summary>
            /// The only field GetLicentieProducts filters on.
            /// </summary>
            public bool PartOfSummary { get; set; }
            /// <summary>
            /// Ranking value for summary entries; only callers that sort on it give it meaning,
            /// since nothing in this class sorts.
            /// </summary>
            public int Order { get; set; }
            public bool ShowUserCount { get; set; }
        }
    }

    

}
