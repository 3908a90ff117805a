using System.Data.Entity;
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
    /// <summary>
    /// The database context of the domain model. Screens create it with CreateDbContext from
    /// ConfigService.Current.SqlConnectionString; the database exists already, so no initializer
    /// creates or changes it.
    /// </summary>
    [DbConfigurationType(typeof(EntityFrameworkConfiguration))]
    public class Entities : DbContextBase
    {
        private static bool isInitializerSet;

        protected Entities(string sqlConnectionString)
            : base(sqlConnectionString)
        {
        }

        /// <summary>
        /// The connection string of the context made last, for code that opens a second context on
        /// the same database.
        /// </summary>
        public static string DbConnectionString { get; private set; }

        /// <summary>
        /// When false, Nummerformaat and Telefoonformaat show numbers as stored, without a mask.
        /// </summary>
        public static bool IsMaskEnabled { get; set; } = true;

        public static Entities CreateDbContext(string sqlConnectionString)
        {
            if (!isInitializerSet)
            {
                Database.SetInitializer<Entities>(null);
                isInitializerSet = true;
            }
            DbConnectionString = sqlConnectionString;
            return new Entities(sqlConnectionString);
        }

        public virtual DbSet<Aandelenkapitaal> Aandelenkapitalen { get; set; }
        public virtual DbSet<Aanhef> Aanheffen { get; set; }
        public virtual DbSet<AantekeningType> AantekeningTypen { get; set; }
        public virtual DbSet<Aantekening> Aantekeningen { get; set; }
        public virtual DbSet<Adres> Adressen { get; set; }
        public virtual DbSet<Autorisatieobject> Autorisatieobjecten { get; set; }
        public virtual DbSet<Autorisatie> Autorisaties { get; set; }
        public virtual DbSet<Bank> Banken { get; set; }
        public virtual DbSet<BerichtActie> BerichtActies { get; set; }
        public virtual DbSet<BerichtOnderwerp> BerichtOnderwerpen { get; set; }
        public virtual DbSet<Bericht> Berichten { get; set; }
        public virtual DbSet<Berichtprioriteit> Berichtprioriteiten { get; set; }
        public virtual DbSet<Branchegroep> Branchegroepen { get; set; }
        public virtual DbSet<Branche> Branches { get; set; }
        public virtual DbSet<BtwSoort> BtwSoorten { get; set; }
        public virtual DbSet<ContactpersoonFunctie> ContactpersoonFuncties { get; set; }
        public virtual DbSet<ContactpersoonMailcode> ContactpersoonMailcodes { get; set; }
        public virtual DbSet<DocTrefwoord> DocTrefwoorden { get; set; }
        public virtual DbSet<Documenttype> Documenttypen { get; set; }
        public virtual DbSet<Dossierschema> Dossierschemas { get; set; }
        public virtual DbSet<Entiteit> Entiteiten { get; set; }
        public virtual DbSet<KindrelatieType> KindrelatieTypes { get; set; }
        public virtual DbSet<Kindrelatie> Kindrelaties { get; set; }
        public virtual DbSet<KlantBank> KlantBanken { get; set; }
        public virtual DbSet<KlantRelatieContactpersoon> KlantRelatieContactpersonen { get; set; }
        public virtual DbSet<KlantRelatie> KlantRelaties { get; set; }
        public virtual DbSet<Klant> Klanten { get; set; }
        public virtual DbSet<Klantgroep> Klantgroepen { get; set; }
        public virtual DbSet<Land> Landen { get; set; }
        public virtual DbSet<Leningcategorie> Leningcategorieen { get; set; }
        public virtual DbSet<Lening> Leningen { get; set; }
        public virtual DbSet<Leverancier> Leveranciers { get; set; }
        public virtual DbSet<Mailcode> Mailcodes { get; set; }
        public virtual DbSet<Notitie> Notities { get; set; }
        public virtual DbSet<OmzetgroepSubcode> OmzetgroepSubcodes { get; set; }
        public virtual DbSet<Omzetgroep> Omzetgroepen { get; set; }
        public virtual DbSet<PartnerrelatieType> PartnerrelatieTypes { get; set; }
        public virtual DbSet<Partnerrelatie> Partnerrelaties { get; set; }
        public virtual DbSet<Personeelslid> Personeel { get; set; }
        public virtual DbSet<PersoneelslidRol> PersoneelRollen { get; set; }
        public virtual DbSet<Persoon> Personen { get; set; }
        public virtual DbSet<PersoonFoto> PersoonFotos { get; set; }
        public virtual DbSet<Persoonsdocument> Persoonsdocumenten { get; set; }
        public virtual DbSet<PmReportBasisConfiguratie> PmReportBasisConfiguraties { get; set; }
        public virtual DbSet<PmReportConfiguratie> PmReportConfiguraties { get; set; }
        public virtual DbSet<PmReportSpecificatieSubcode> PmReportSpecificatieSubcodes { get; set; }
        public virtual DbSet<PmReportSpecificatie> PmReportSpecificaties { get; set; }
        public virtual DbSet<Rechtsvorm> Rechtsvormen { get; set; }
        public virtual DbSet<RelatieAandeelhouder> RelatieAandeelhouders { get; set; }
        public virtual DbSet<RelatieAdres> RelatieAdressen { get; set; }
        public virtual DbSet<RelatieContactpersoon> RelatieContactpersonen { get; set; }
        public virtual DbSet<RelatieDochter> RelatieDochters { get; set; }
        public virtual DbSet<RelatieSoort> RelatieSoorten { get; set; }
        public virtual DbSet<RelatieVrijVeldWaarde> RelatieVrijeVeldWaarden { get; set; }
        public virtual DbSet<RelatieVrijVeld> RelatieVrijeVelden { get; set; }
        public virtual DbSet<Relatie> Relaties { get; set; }
        public virtual DbSet<Rol> Rollen { get; set; }
        public virtual DbSet<SbiCodeGroep> SbiCodeGroepen { get; set; }
        public virtual DbSet<SbiCode> SbiCodes { get; set; }
        public virtual DbSet<SbrFunctie> SbrFuncties { get; set; }
        public virtual DbSet<SbrSpecificatieRegel> SbrSpecificatieRegels { get; set; }
        public virtual DbSet<SbrSpecificatie> SbrSpecificaties { get; set; }
        public virtual DbSet<Valuta> Valutas { get; set; }
        public virtual DbSet<Vennoot> Vennoten { get; set; }
        public virtual DbSet<Verzekering> Verzekeringen { get; set; }

        /// <summary>
        /// Tables and columns as the suite's own SQL names them; the others carry the entity's and the property's name.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            base.OnModelCreating(modelBuilder);
            IgnoreNonEntityClasses(modelBuilder, typeof(BRANODEX.Domain.EntityBase));
            
            // The roles of a relation share its key.
            modelBuilder.Entity<Klant>().HasRequired(r => r.Relatie).WithOptional(r => r.Klant);
            modelBuilder.Entity<Leverancier>().HasRequired(r => r.Relatie).WithOptional(r => r.Leverancier);
            modelBuilder.Entity<Adviseur>().HasRequired(r => r.Relatie).WithOptional(r => r.Adviseur);
            modelBuilder.Entity<Kvk>().HasRequired(r => r.Relatie).WithOptional(r => r.Kvk);
            modelBuilder.Entity<Belastingdienst>().HasRequired(r => r.Relatie).WithOptional(r => r.Belastingdienst);
            modelBuilder.Entity<Uwv>().HasRequired(r => r.Relatie).WithOptional(r => r.Uwv);
            
            modelBuilder.Entity<Personeelslid>().Property(p => p.Gebruikersnaam).HasColumnName("Inlognaam");
            modelBuilder.Entity<Personeelslid>().Property(p => p.Wachtwoord).HasColumnName("password");
            // The details are the other columns of the same staff row.
            modelBuilder.Entity<Personeelslid>().HasRequired(p => p.Details).WithRequiredPrincipal(d => d.Personeelslid);
            modelBuilder.Entity<PersoneelslidDetails>().ToTable("tblPersoneelEigen");
            modelBuilder.Entity<PersoonFoto>().HasRequired(f => f.Persoon).WithOptional(p => p.PersoonFoto);

            modelBuilder.Entity<Aandelenkapitaal>().ToTable("tblAandelenkapitaal");
            modelBuilder.Entity<Aanhef>().ToTable("tblAanhef");
            modelBuilder.Entity<Adres>().ToTable("tblAdressen");
            modelBuilder.Entity<Autorisatieobject>().ToTable("tblAutorisatieobjecten");
            modelBuilder.Entity<Autorisatie>().ToTable("tblAutorisaties");
            modelBuilder.Entity<Bank>().ToTable("tblBanken");
            modelBuilder.Entity<Bericht>().ToTable("tblNotities");
            modelBuilder.Entity<Berichtprioriteit>().ToTable("tblNotitieprioriteiten");
            modelBuilder.Entity<Branchegroep>().ToTable("tblBrancheHoofd");
            modelBuilder.Entity<Branche>().ToTable("tblBranches");
            modelBuilder.Entity<ContactpersoonFunctie>().ToTable("tblContactpersoonFuncties");
            modelBuilder.Entity<ContactpersoonMailcode>().ToTable("tblRelatieContactpersoonMailcodes");
            modelBuilder.Entity<DocTrefwoord>().ToTable("tblDocTrefwoorden");
            modelBuilder.Entity<Documenttype>().ToTable("tblDocumenttypen");
            modelBuilder.Entity<Dossierschema>().ToTable("tblExplFoldersParent");
            modelBuilder.Entity<Entiteit>().ToTable("tblEntiteiten");
            modelBuilder.Entity<Kindrelatie>().ToTable("tblKindrelaties");
            modelBuilder.Entity<KlantBank>().ToTable("tblBankenKlant");
            modelBuilder.Entity<KlantRelatieContactpersoon>().ToTable("tblKlantRelatieContactpersonen");
            modelBuilder.Entity<Land>().ToTable("tblIsoLanden");
            modelBuilder.Entity<Leningcategorie>().ToTable("tblLeningcategorieen");
            modelBuilder.Entity<Mailcode>().ToTable("tblMailcodes");
            modelBuilder.Entity<PartnerrelatieType>().ToTable("tblPartnerrelatieTypen");
            modelBuilder.Entity<Partnerrelatie>().ToTable("tblPartnerrelaties");
            modelBuilder.Entity<Personeelslid>().ToTable("tblPersoneelEigen");
            modelBuilder.Entity<Persoon>().ToTable("tblPersonen");
            modelBuilder.Entity<Persoonsdocument>().ToTable("tblPersoonsdocumenten");
            modelBuilder.Entity<PmReportBasisConfiguratie>().ToTable("tblPMReport");
            modelBuilder.Entity<PmReportSpecificatie>().ToTable("tblPMReportSpecificaties");
            modelBuilder.Entity<PmReportSpecificatie>().HasOptional(p => p.Klant).WithMany(k => k.PmReportSpecificaties).HasForeignKey(p => p.RelatieID);
            modelBuilder.Entity<Klant>().HasOptional(k => k.FactuurRelatie).WithMany(r => r.KlantenFactuur).HasForeignKey(k => k.FactuurRelatieID);
            modelBuilder.Entity<Rechtsvorm>().ToTable("tblRechtsvormen");
            modelBuilder.Entity<RelatieAandeelhouder>().ToTable("tblAandeelhouders");
            modelBuilder.Entity<RelatieAdres>().ToTable("tblRelatieAdressen");
            modelBuilder.Entity<RelatieContactpersoon>().ToTable("tblRelatieContactpersonen");
            modelBuilder.Entity<RelatieDochter>().ToTable("tblDochterondernemingen");
            modelBuilder.Entity<Relatie>().ToTable("tblNAW");
            modelBuilder.Entity<SbiCodeGroep>().ToTable("tblSbiCodeGroepen");
            modelBuilder.Entity<SbiCode>().ToTable("tblSbiCodes");
            modelBuilder.Entity<SbrFunctie>().ToTable("tblSBRFuncties");
            modelBuilder.Entity<SbrSpecificatieRegel>().ToTable("tblSbrSpecificatieRegels");
            modelBuilder.Entity<SbrSpecificatie>().ToTable("tblSbrSpecificaties");
            modelBuilder.Entity<Valuta>().ToTable("tblCurrency");

            modelBuilder.Entity<Adviseur>().ToTable("Adviseurs");
            modelBuilder.Entity<Aantekening>().ToTable("tblAandachtspunten");
            modelBuilder.Entity<AantekeningType>().ToTable("tblAandachtspuntenTypen");
            modelBuilder.Entity<Berichttype>().ToTable("tblNotitietypen");
            modelBuilder.Entity<BerichtOnderwerp>().ToTable("tblContactSoort");
            modelBuilder.Entity<BerichtActie>().ToTable("Statussen");
            modelBuilder.Entity<Belastingdienst>().ToTable("tblInspectie");
            modelBuilder.Entity<Klant>().ToTable("Klanten");
            modelBuilder.Entity<Klantgroep>().ToTable("tblGroepen");
            modelBuilder.Entity<KlantRelatie>().ToTable("tblKlantenRelaties");
            modelBuilder.Entity<Kvk>().ToTable("tblKVK");
            modelBuilder.Entity<Lening>().ToTable("tblLeningen");
            modelBuilder.Entity<Leverancier>().ToTable("Leveranciers");
            modelBuilder.Entity<Omzetgroep>().ToTable("tblOmzetKostprijsGroepen");
            modelBuilder.Entity<PmReportConfiguratie>().ToTable("tblPMReportOnderdelen");
            modelBuilder.Entity<PmReportSpecificatieSubcode>().ToTable("tblLeningenSubcode");
            modelBuilder.Entity<Titulatuur>().ToTable("tblTitulatuur");
            modelBuilder.Entity<Uwv>().ToTable("tblBedrijfsverenigingen");
            modelBuilder.Entity<Vennoot>().ToTable("tblVennoten");
            modelBuilder.Entity<Verzekering>().ToTable("tblVerzekeringen");
            modelBuilder.Entity<RelatieVrijVeld>().ToTable("tblRelatieVrijeVelden");
            modelBuilder.Entity<RelatieVrijVeldWaarde>().ToTable("tblRelatieVrijeVeldWaarden");

            // Foreign keys of the navigation properties.
            modelBuilder.Entity<Aanhef>().HasMany(a => a.tblPMReports).WithOptional().HasForeignKey(p => p.AccountantAanhefID);
            modelBuilder.Entity<Aanhef>().HasMany(a => a.tblPMReports1).WithOptional().HasForeignKey(p => p.SamenstellerAanhefID);
            modelBuilder.Entity<ContactpersoonFunctie>().HasRequired(f => f.Contactpersoon).WithMany(c => c.ContactpersoonFuncties).HasForeignKey(f => f.ContactpersoonID);
            modelBuilder.Entity<ContactpersoonFunctie>().HasOptional(f => f.Vertegenwoordigde).WithMany(c => c.ContactpersoonFunctiesVertegenwoordigd).HasForeignKey(f => f.VertegenwoordigdeID);
            modelBuilder.Entity<Kindrelatie>().HasRequired(k => k.Ouder).WithMany(p => p.IsOuderrelaties).HasForeignKey(k => k.OuderID);
            modelBuilder.Entity<Kindrelatie>().HasRequired(k => k.Kind).WithMany(p => p.IsKindrelaties).HasForeignKey(k => k.KindID);
            modelBuilder.Entity<KlantRelatie>().HasRequired(k => k.Relatie).WithMany(r => r.KlantRelaties).HasForeignKey(k => k.RelatieID);
            modelBuilder.Entity<KlantRelatie>().HasRequired(k => k.GerelateerdeRelatie).WithMany(r => r.KlantRelatiesVan).HasForeignKey(k => k.GerelateerdeRelatieID);
            modelBuilder.Entity<OmzetgroepSubcode>().HasRequired(s => s.Omzetgroep).WithMany(o => o.OmzetgroepSubcodes).HasForeignKey(s => s.OmzetgroepID);
            modelBuilder.Entity<Partnerrelatie>().HasRequired(p => p.Persoon1).WithMany(p => p.Partnerrelaties).HasForeignKey(p => p.PersoonID1);
            modelBuilder.Entity<Partnerrelatie>().HasRequired(p => p.Persoon2).WithMany().HasForeignKey(p => p.PersoonID2);
            modelBuilder.Entity<PersoneelslidDetails>().HasOptional(d => d.Voorvoegsel).WithMany(t => t.PersoneelsledenVoorvoegsel).HasForeignKey(d => d.VoorvoegselID);
            modelBuilder.Entity<PersoneelslidDetails>().HasOptional(d => d.Achtervoegsel).WithMany(t => t.PersoneelsledenAchtervoegsel).HasForeignKey(d => d.AchtervoegselID);
            modelBuilder.Entity<PersoneelslidRol>().HasRequired(r => r.Personeelslid).WithMany(p => p.PersoneelslidRollen).HasForeignKey(r => r.PersoonID);
            modelBuilder.Entity<RelatieAandeelhouder>().HasOptional(a => a.Relatie).WithMany(r => r.RelatieAandeelhouders).HasForeignKey(a => a.RelatieID);
            modelBuilder.Entity<RelatieDochter>().HasOptional(d => d.Relatie).WithMany(r => r.RelatieDochters).HasForeignKey(d => d.RelatieID);
            modelBuilder.Entity<RelatieDochter>().HasOptional(d => d.Dochter).WithMany(r => r.RelatieDochtersXXX).HasForeignKey(d => d.DochterID);
            modelBuilder.Entity<SbiCodeGroep>().HasMany(g => g.SbiCodes).WithOptional().HasForeignKey(c => c.GroepID);
            modelBuilder.Entity<SbrSpecificatie>().HasRequired(s => s.Klant).WithMany().HasForeignKey(s => s.RelatieID);
            modelBuilder.Entity<SbrSpecificatieRegel>().HasRequired(r => r.SbrSpecificatie).WithMany(s => s.SbrSpecificatieRegels).HasForeignKey(r => r.SpecificatieID);
            modelBuilder.Entity<Bank>().HasMany(b => b.Entiteiten).WithOptional().Map(m => m.MapKey("BankID"));

            // Values the screens and services fill at run time; no column holds them.
            modelBuilder.Entity<Aanhef>().Ignore(a => a.tblPMReports2).Ignore(a => a.tblPMReports3).Ignore(a => a.tblPMReports4);
            modelBuilder.Entity<Entiteit>().Ignore(e => e.PmOnlineLicenseeFullName);
            modelBuilder.Entity<KlantBank>().Ignore(k => k.Valuta);
            modelBuilder.Entity<Leverancier>().Ignore(l => l.IsGevestigdInNederland);
            modelBuilder.Entity<Persoon>().Ignore(p => p.CrmPersonName);
            modelBuilder.Entity<PmReportSpecificatie>().Ignore(p => p.IsMetaDataLoaded).Ignore(p => p.IsGrondslagAanwezig).Ignore(p => p.Omschrijving)
                .Ignore(p => p.GrondslagCommercieelSjabloon).Ignore(p => p.GrondslagFiscaalSjabloon).Ignore(p => p.TitelSjabloon)
                .Ignore(p => p.HasPmReportSpecificatiesOriginally).Ignore(p => p.PmReportSpecificatieSubcode).Ignore(p => p.PmReportSpecificaties).Ignore(p => p.SbrSpecificaties);
            modelBuilder.Entity<Relatie>().Ignore(r => r.IsGevestigdInNederland).Ignore(r => r.HasLinkedPmOnlineCrmContacts).Ignore(r => r.PmOnlineCrmAccountFullName);
            modelBuilder.Entity<RelatieAandeelhouder>().Ignore(a => a.Rechtspersoon).Ignore(a => a.NatuurlijkPersoon);
            modelBuilder.Entity<RelatieContactpersoon>().Ignore(c => c.PmOnlineCrmContactFullName);
            modelBuilder.Entity<SbrSpecificatie>().Ignore(s => s.Status).Ignore(s => s.VolgnummerVirtual);
            modelBuilder.Entity<SbrSpecificatieRegel>().Ignore(r => r.HasError);

            // Columns that the suite's SQL names otherwise than the property.
            var aandelenkapitaal = modelBuilder.Entity<Aandelenkapitaal>();
            aandelenkapitaal.Property(a => a.AandeelWaardeGewoon).HasColumnName("txtAandeelWaardeGewoon");
            aandelenkapitaal.Property(a => a.AandeelGestortPer1Gewoon).HasColumnName("txtAandeelGestortPer1Gewoon");
            aandelenkapitaal.Property(a => a.AandeelGestortPer2Gewoon).HasColumnName("txtAandeelGestortPer2Gewoon");
            aandelenkapitaal.Property(a => a.AandeelWaardePrior).HasColumnName("txtAandeelWaardePrior");
            aandelenkapitaal.Property(a => a.AandeelGestortPer1Prior).HasColumnName("txtAandeelGestortPer1Prior");
            aandelenkapitaal.Property(a => a.AandeelGestortPer2Prior).HasColumnName("txtAandeelGestortPer2Prior");
            aandelenkapitaal.Property(a => a.AandeelWaardePref).HasColumnName("txtAandeelWaardePref");
            aandelenkapitaal.Property(a => a.AandeelGestortPer1Pref).HasColumnName("txtAandeelGestortPer1Pref");
            aandelenkapitaal.Property(a => a.AandeelGestortPer2Pref).HasColumnName("txtAandeelGestortPer2Pref");
            aandelenkapitaal.Property(a => a.AandeelWaardeCumPref).HasColumnName("txtAandeelWaardeCumPref");
            aandelenkapitaal.Property(a => a.AandeelGestortPer1CumPref).HasColumnName("txtAandeelGestortPer1CumPref");
            aandelenkapitaal.Property(a => a.AandeelGestortPer2CumPref).HasColumnName("txtAandeelGestortPer2CumPref");
            aandelenkapitaal.Property(a => a.Nominaal).HasColumnName("txtNominaal");
            modelBuilder.Entity<Aanhef>().Property(a => a.Naam).HasColumnName("Aanhef");
            var aantekening = modelBuilder.Entity<Aantekening>();
            aantekening.Property(a => a.ID).HasColumnName("Aand_id");
            aantekening.Property(a => a.AanmaakDatum).HasColumnName("Datum");
            aantekening.Property(a => a.ReactieDatum).HasColumnName("Datum2");
            aantekening.Property(a => a.Inhoud).HasColumnName("Notitie");
            aantekening.Property(a => a.IsAfgehandeld).HasColumnName("Voltooid");
            aantekening.Property(a => a.AangemaaktDoorID).HasColumnName("Door1");
            aantekening.Property(a => a.GereageerdDoorID).HasColumnName("Door2");
            aantekening.Property(a => a.Soort).HasColumnName("Soort Aantekening");
            modelBuilder.Entity<Adviseur>().Property(a => a.ID).HasColumnName("RelatieID");
            modelBuilder.Entity<Adviseur>().Property(a => a.IsVervallen).HasColumnName("Vervallen");
            modelBuilder.Entity<AantekeningType>().Property(t => t.Naam).HasColumnName("Type");
            modelBuilder.Entity<Bank>().Property(b => b.ID).HasColumnName("BankID");
            modelBuilder.Entity<Bank>().Property(b => b.Naam).HasColumnName("Bank");
            modelBuilder.Entity<Belastingdienst>().Property(b => b.Inspectiecode).HasColumnName("Code");
            modelBuilder.Entity<Belastingdienst>().Property(b => b.IsVervallen).HasColumnName("Vervallen");
            var bericht = modelBuilder.Entity<Bericht>();
            bericht.Property(b => b.Inhoud).HasColumnName("Bericht");
            bericht.Property(b => b.BerichttypeID).HasColumnName("NotitietypeID");
            bericht.Property(b => b.OnderwerpID).HasColumnName("ContactsoortID");
            bericht.Property(b => b.ActieID).HasColumnName("VervolgcontactsoortID");
            bericht.Property(b => b.Actiedatum).HasColumnName("Vervolgcontactdatum");
            modelBuilder.Entity<BerichtActie>().Property(a => a.ID).HasColumnName("Statuscode");
            modelBuilder.Entity<BerichtActie>().Property(a => a.Naam).HasColumnName("Status");
            modelBuilder.Entity<BerichtOnderwerp>().Property(o => o.ID).HasColumnName("ContactSoortID");
            modelBuilder.Entity<BerichtOnderwerp>().Property(o => o.Naam).HasColumnName("ContactSoort");
            modelBuilder.Entity<Branche>().Property(b => b.ID).HasColumnName("BranchID");
            modelBuilder.Entity<Branche>().Property(b => b.Naam).HasColumnName("Branche");
            modelBuilder.Entity<Branche>().Property(b => b.BranchegroepID).HasColumnName("HoofdBranche");
            modelBuilder.Entity<Branchegroep>().Property(b => b.ID).HasColumnName("BrancheHoofdID");
            modelBuilder.Entity<Branchegroep>().Property(b => b.Naam).HasColumnName("BrancheHoofd");
            modelBuilder.Entity<Dossierschema>().Property(d => d.ID).HasColumnName("DossierSchemaID");
            modelBuilder.Entity<Dossierschema>().Property(d => d.Naam).HasColumnName("DossierSchemaNaam");
            modelBuilder.Entity<Entiteit>().Property(e => e.Naam).HasColumnName("Entiteit");
            modelBuilder.Entity<Entiteit>().Property(e => e.Postcode).HasColumnName("PC");
            modelBuilder.Entity<Entiteit>().Property(e => e.IsDefault).HasColumnName("chkIsDefault");
            var klant = modelBuilder.Entity<Klant>();
            klant.Property(k => k.ID).HasColumnName("RelatieID");
            klant.Property(k => k.Klantnummer).HasColumnName("KlantNr");
            klant.Property(k => k.IsVervallen).HasColumnName("Vervallen");
            klant.Property(k => k.KvkNummer).HasColumnName("KvK-nummer");
            klant.Property(k => k.BtwNummer).HasColumnName("OB-nummer");
            klant.Property(k => k.LhNummer).HasColumnName("LB-nummer");
            klant.Property(k => k.RSIN).HasColumnName("IB/VPB-nummer");
            klant.Property(k => k.ValutaCode).HasColumnName("CurrencyCode");
            klant.Property(k => k.DatumOprichting).HasColumnName("DatumOpgericht");
            klant.Property(k => k.KlantgroepID).HasColumnName("Groepsnaam");
            klant.Property(k => k.RechtsvormID).HasColumnName("Rechtsvorm");
            klant.Property(k => k.BrancheID).HasColumnName("Branche");
            klant.Property(k => k.FactuurRelatieID).HasColumnName("FactuurAanDerde");
            klant.Property(k => k.ClientbegeleiderID).HasColumnName("Client begeleider");
            klant.Property(k => k.AccountantID).HasColumnName("Accountant");
            klant.Property(k => k.FiscaalAdviseurID).HasColumnName("Fiscaal adviseur");
            klant.Property(k => k.DeclarantID).HasColumnName("Declarant");
            klant.Property(k => k.ExterneKwaliteitsbeoordelaarID).HasColumnName("KwaliteitsBeoordelaarExtern");
            modelBuilder.Entity<Klantgroep>().Property(g => g.Naam).HasColumnName("Groepsnaam");
            modelBuilder.Entity<KlantBank>().Property(k => k.ValutaCode).HasColumnName("CurrencyCode");
            modelBuilder.Entity<KlantRelatie>().Property(k => k.GerelateerdeRelatieID).HasColumnName("Relatie");
            modelBuilder.Entity<Kvk>().Property(k => k.IsVervallen).HasColumnName("Vervallen");
            modelBuilder.Entity<Lening>().Property(l => l.AflossingPerMaand).HasColumnName("Aflossing per maand");
            modelBuilder.Entity<Lening>().Property(l => l.LanglopendDeel).HasColumnName("Langlopend_deel");
            modelBuilder.Entity<Lening>().Property(l => l.Interestpercentage).HasColumnName("%SI");
            modelBuilder.Entity<Leverancier>().Property(l => l.ID).HasColumnName("RelatieID");
            modelBuilder.Entity<Leverancier>().Property(l => l.IsVervallen).HasColumnName("Vervallen");
            modelBuilder.Entity<Mailcode>().Property(m => m.Naam).HasColumnName("MailcodeID");
            modelBuilder.Entity<Omzetgroep>().Property(o => o.OmzetgroepSubcodeGroepID).HasColumnName("GroepID");
            modelBuilder.Entity<Omzetgroep>().Property(o => o.IsKostprijs).HasColumnName("KostprijsJN");
            var personeelslid = modelBuilder.Entity<Personeelslid>();
            personeelslid.Property(p => p.ID).HasColumnName("PersoonID");
            personeelslid.Property(p => p.VolledigeNaam).HasColumnName("NaamPersoneel");
            personeelslid.Property(p => p.Overlijdensdatum).HasColumnName("DatumOverlijden");
            personeelslid.Property(p => p.IsAccountant).HasColumnName("Accountant");
            personeelslid.Property(p => p.IsClientbegeleider).HasColumnName("Client begeleider");
            personeelslid.Property(p => p.IsDeclarant).HasColumnName("Declarant");
            personeelslid.Property(p => p.IsFiscaalAdviseur).HasColumnName("Fiscaal adviseur");
            personeelslid.Property(p => p.IsKwaliteitsbeoordelaar).HasColumnName("KwaliteitsBeoordelaar");
            var details = modelBuilder.Entity<PersoneelslidDetails>();
            details.Property(d => d.ID).HasColumnName("PersoonID");
            details.Property(d => d.Email).HasColumnName("E-mailadres");
            details.Property(d => d.Mobiele_telefoonnummer).HasColumnName("Mobiele telefoonnummer");
            details.Property(d => d.Man_vrouw).HasColumnName("Man/vrouw");
            details.Property(d => d.Bank_Giro1).HasColumnName("Bank/Giro1");
            details.Property(d => d.Bank_Giro2).HasColumnName("Bank/Giro2");
            modelBuilder.Entity<Persoon>().Property(p => p.Geboortenaam).HasColumnName("Meisjesnaam");
            var basisConfiguratie = modelBuilder.Entity<PmReportBasisConfiguratie>();
            basisConfiguratie.Property(c => c.IsAndereEenheid).HasColumnName("chkAndereEenheid");
            basisConfiguratie.Property(c => c.IsOnzekerheidContinuiteit).HasColumnName("chkOnzekerheidContinuiteit");
            var configuratie = modelBuilder.Entity<PmReportConfiguratie>();
            configuratie.Property(c => c.EigenSjabloonID).HasColumnName("iEigenSjabloon");
            configuratie.Property(c => c.IsRappSamVerkl).HasColumnName("chkRappSamVerkl");
            configuratie.Property(c => c.IsRappAccVerkl).HasColumnName("chkRappAccVerkl");
            configuratie.Property(c => c.IsRappBeoordVerkl).HasColumnName("chkRappBeoordVerkl");
            configuratie.Property(c => c.IsRappGraf).HasColumnName("chkRappGraf");
            configuratie.Property(c => c.IsRappFinPosGraf).HasColumnName("chkRappFinPosGraf");
            configuratie.Property(c => c.IsRappBespResGraf).HasColumnName("chkRappBespResGraf");
            configuratie.Property(c => c.IsRappSubAVA).HasColumnName("chkRappSubAVA");
            configuratie.Property(c => c.RappSubDatumVerg).HasColumnName("txtRappSubDatumVerg");
            configuratie.Property(c => c.IsRappSubGrondslVV).HasColumnName("chkRappSubGrondslVV");
            configuratie.Property(c => c.IsRappSubGrondslCompVerl).HasColumnName("chkRappSubGrondslCompVerl");
            configuratie.Property(c => c.RappSubGrondslCompVerl).HasColumnName("txtRappSubGrondslCompVerl");
            configuratie.Property(c => c.IsRappSubGrondslAfwijkingFiscaal).HasColumnName("chkRappSubGrondslAfwijkingFiscaal");
            configuratie.Property(c => c.IsRappSubOverigGeb).HasColumnName("chkRappSubOverigGeb");
            configuratie.Property(c => c.IsRappSubOverigBest).HasColumnName("chkRappSubOverigBest");
            configuratie.Property(c => c.IsRappSubNibovApartBlad).HasColumnName("chkRappSubNibovApartBlad");
            configuratie.Property(c => c.IsRappSubGrafMeerjaren).HasColumnName("chkRappSubGrafMeerjaren");
            configuratie.Property(c => c.IsRappSubGrafMeerjarenLijn).HasColumnName("chkRappSubGrafMeerjarenLijn");
            configuratie.Property(c => c.IsRappSubMeerjarenProgn).HasColumnName("chkRappSubMeerjarenProgn");
            configuratie.Property(c => c.IsAandeelhAvaTekstvak).HasColumnName("chkAandeelhAvaTekstvak");
            configuratie.Property(c => c.AandeelhAvaTekstvak).HasColumnName("txtAandeelhAvaTekstvak");
            configuratie.Property(c => c.IsAandeelhAvaTekstvak2).HasColumnName("chkAandeelhAvaTekstvak2");
            configuratie.Property(c => c.AandeelhAvaTekstvak2).HasColumnName("txtAandeelhAvaTekstvak2");
            configuratie.Property(c => c.IsRappSubFiscTeVorderenTonen).HasColumnName("chkRappSubFiscTeVorderenTonen");
            configuratie.Property(c => c.RappSubFiscTekstTeVorderenNietTonen).HasColumnName("txtRappSubFiscTekstTeVorderenNietTonen");
            configuratie.Property(c => c.IsRappSubBalansVerticaal).HasColumnName("chkRappSubBalansVerticaal");
            var specificatie = modelBuilder.Entity<PmReportSpecificatie>();
            specificatie.Property(p => p.TenBehoeveVanID).HasColumnName("iTBV");
            specificatie.Property(p => p.IsTekstvak).HasColumnName("chkTekstvak");
            specificatie.Property(p => p.Tekstvak).HasColumnName("txtTekstvak");
            specificatie.Property(p => p.IsTekstvakPublicatiestukken).HasColumnName("chkTekstvakPublicatiestukken");
            specificatie.Property(p => p.IsTekstvakBanken).HasColumnName("chkTekstvakBanken");
            specificatie.Property(p => p.Titel).HasColumnName("txtTitel");
            specificatie.Property(p => p.TitelEngels).HasColumnName("txtTitelEngels");
            specificatie.Property(p => p.TekstvakEngels).HasColumnName("txtTekstvakEngels");
            modelBuilder.Entity<PmReportSpecificatieSubcode>().Property(s => s.TenBehoeveVanID).HasColumnName("iTBV");
            modelBuilder.Entity<Rechtsvorm>().Property(r => r.ID).HasColumnName("RechtsvormID");
            modelBuilder.Entity<Rechtsvorm>().Property(r => r.Naam).HasColumnName("Rechtsvorm");
            var relatie = modelBuilder.Entity<Relatie>();
            relatie.Property(r => r.ID).HasColumnName("RelatieID");
            relatie.Property(r => r.Naam).HasColumnName("BedrijfsNaam");
            relatie.Property(r => r.Telefoonnummer).HasColumnName("TelNr");
            relatie.Property(r => r.Telefoonnummer2).HasColumnName("TelNr2");
            relatie.Property(r => r.Faxnummer).HasColumnName("FaxNr");
            relatie.Property(r => r.Email).HasColumnName("E-Mail");
            relatie.Property(r => r.Internetadres).HasColumnName("Internet-adres");
            relatie.Property(r => r.EntiteitID).HasColumnName("Entiteit");
            relatie.Property(r => r.IsOverigeVervallen).HasColumnName("OverigeVervallen");
            relatie.Property(r => r.DossierschemaID).HasColumnName("DossierSchemaNr");
            modelBuilder.Entity<RelatieAandeelhouder>().Property(a => a.IsVennootschap).HasColumnName("chkVennootschap");
            modelBuilder.Entity<RelatieAandeelhouder>().Property(a => a.HasVertegenwoordigerForeignKey).HasColumnName("chkVertegenwoordigerRecord");
            var dochter = modelBuilder.Entity<RelatieDochter>();
            dochter.Property(d => d.DochterID).HasColumnName("Dochter");
            dochter.Property(d => d.Deelname).HasColumnName("Percentage");
            dochter.Property(d => d.HasDochterForeignKey).HasColumnName("chkDeelnemingRecord");
            dochter.Property(d => d.Naam).HasColumnName("txtDeelnemingNaam");
            dochter.Property(d => d.Vestigingsplaats).HasColumnName("txtDeelnemingVestPlaats");
            dochter.Property(d => d.TeConsolideren).HasColumnName("TeCons");
            modelBuilder.Entity<SbiCodeGroep>().Property(g => g.Omschrijving).HasColumnName("Naam");
            modelBuilder.Entity<Titulatuur>().Property(t => t.IsAchtervoegsel).HasColumnName("AchterJN");
            modelBuilder.Entity<Titulatuur>().Property(t => t.Naam).HasColumnName("Omschrijving");
            modelBuilder.Entity<Uwv>().Property(u => u.IsVervallen).HasColumnName("Vervallen");
        }
    }
}
