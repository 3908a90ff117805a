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
        /// Tables whose name the suite's own SQL gives; the others carry the entity's name.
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
            modelBuilder.Entity<PersoneelslidDetails>().HasRequired(d => d.Personeelslid).WithOptional(p => p.Details);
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
            modelBuilder.Entity<Dossierschema>().ToTable("tblExplFoldersDossierSchemas");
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
            modelBuilder.Entity<Klant>().HasOptional(k => k.FactuurRelatie).WithMany().HasForeignKey(k => k.FactuurRelatieID);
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
        }
    }
}
