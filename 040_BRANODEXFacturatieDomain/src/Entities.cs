using System.Data.Entity;
using BRANODEX.EntityFramework;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The database context of the invoicing model. Screens create it with CreateDbContext from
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

        public virtual DbSet<Aanhef> Aanheffen { get; set; }
        public virtual DbSet<AbonnementbundelItem> AbonnementbundelItems { get; set; }
        public virtual DbSet<Abonnementbundel> Abonnementbundels { get; set; }
        public virtual DbSet<AbonnementregelFactuur> AbonnementregelFacturen { get; set; }
        public virtual DbSet<Abonnementregel> Abonnementregels { get; set; }
        public virtual DbSet<AbonnementsartikelBtwType> AbonnementsartikelBtwTypen { get; set; }
        public virtual DbSet<Abonnementsartikel> Abonnementsartikelen { get; set; }
        public virtual DbSet<Abonnementsartikelprijs> Abonnementsartikelprijzen { get; set; }
        public virtual DbSet<Abonnementsnaam> Abonnementsnamen { get; set; }
        public virtual DbSet<Afdeling> Afdelingen { get; set; }
        public virtual DbSet<Afspraaknaam> Afspraaknamen { get; set; }
        public virtual DbSet<ArtikelBtwType> ArtikelBtwTypen { get; set; }
        public virtual DbSet<ArtikelWerkcode> ArtikelWerkcodes { get; set; }
        public virtual DbSet<Artikeleenheid> Artikeleenheden { get; set; }
        public virtual DbSet<Artikel> Artikelen { get; set; }
        public virtual DbSet<Artikelprijs> Artikelprijzen { get; set; }
        public virtual DbSet<Bank> Banken { get; set; }
        public virtual DbSet<BtwCodePercentage> BtwCodePercentages { get; set; }
        public virtual DbSet<BtwCodeType> BtwCodeTypen { get; set; }
        public virtual DbSet<BtwCode> BtwCodes { get; set; }
        public virtual DbSet<BtwRegel> BtwRegels { get; set; }
        public virtual DbSet<BtwRekening> BtwRekeningen { get; set; }
        public virtual DbSet<BtwType> BtwTypen { get; set; }
        public virtual DbSet<Contactpersoon> Contactpersonen { get; set; }
        public virtual DbSet<Dagaccordering> Dagaccorderingen { get; set; }
        public virtual DbSet<Dagregistratie> Dagregistraties { get; set; }
        public virtual DbSet<Debiteurrekening> Debiteurrekeningen { get; set; }
        public virtual DbSet<Entiteit> Entiteiten { get; set; }
        public virtual DbSet<Facturatie> Facturaties { get; set; }
        public virtual DbSet<Factuur> Facturen { get; set; }
        public virtual DbSet<FactuurData> FactuurData { get; set; }
        public virtual DbSet<FactuurEmailsjabloon> FactuurEmailsjablonen { get; set; }
        public virtual DbSet<FactuurReportDefinition> FactuurReportDefinitions { get; set; }
        public virtual DbSet<FactuurafspraakIndexatielabel> FactuurafspraakIndexatielabels { get; set; }
        public virtual DbSet<FactuurafspraakKopie> FactuurafspraakKopieën { get; set; }
        public virtual DbSet<Factuurafspraakregel> Factuurafspraakregels { get; set; }
        public virtual DbSet<Factuurafspraak> Factuurafspraken { get; set; }
        public virtual DbSet<Factuurregel> Factuurregels { get; set; }
        public virtual DbSet<Factuursjabloon> Factuursjablonen { get; set; }
        public virtual DbSet<FactuursjabloonData> FactuursjabloonData { get; set; }
        public virtual DbSet<Factuurspecificatieregel> Factuurspecificatieregels { get; set; }
        public virtual DbSet<Functie> Functies { get; set; }
        public virtual DbSet<Indexatielabel> Indexatielabels { get; set; }
        public virtual DbSet<KlantArtikelprijs> KlantArtikelprijzen { get; set; }
        public virtual DbSet<KlantPersoneelstarief> KlantPersoneelstarieven { get; set; }
        public virtual DbSet<KlantTariefgroep> KlantTariefgroepen { get; set; }
        public virtual DbSet<KlantWerkcodetarief> KlantWerkcodetarieven { get; set; }
        public virtual DbSet<Klant> Klanten { get; set; }
        public virtual DbSet<KortingBtwType> KortingBtwTypen { get; set; }
        public virtual DbSet<Land> Landen { get; set; }
        public virtual DbSet<Omzetrekening> Omzetrekeningen { get; set; }
        public virtual DbSet<OpslagBtwType> OpslagBtwTypen { get; set; }
        public virtual DbSet<OpslagKortingRegel> OpslagKortingRegels { get; set; }
        public virtual DbSet<PaymentProviderAccountSetting> PaymentProviderAccountSettings { get; set; }
        public virtual DbSet<PaymentProviderAccount> PaymentProviderAccounts { get; set; }
        public virtual DbSet<PaymentProviderPaymentLink> PaymentProviderPaymentLinks { get; set; }
        public virtual DbSet<PaymentProvider> PaymentProviders { get; set; }
        public virtual DbSet<Personeelslid> Personeel { get; set; }
        public virtual DbSet<PersoneelTariefcode> PersoneelTariefcodes { get; set; }
        public virtual DbSet<Prijsperiode> Prijsperiodes { get; set; }
        public virtual DbSet<Relatie> Relaties { get; set; }
        public virtual DbSet<Tariefcodebedrag> Tariefcodebedragen { get; set; }
        public virtual DbSet<Tariefcode> Tariefcodes { get; set; }
        public virtual DbSet<WerkcodeArtikel> WerkcodeArtikelen { get; set; }
        public virtual DbSet<WerkcodeBtwType> WerkcodeBtwTypen { get; set; }
        public virtual DbSet<WerkcodeTariefcode> WerkcodeTariefcodes { get; set; }
        public virtual DbSet<WerkcodebundelItem> WerkcodebundelItems { get; set; }
        public virtual DbSet<Werkcodebundel> Werkcodebundels { get; set; }
        public virtual DbSet<WerkcodegroepBtwType> WerkcodegroepBtwTypen { get; set; }
        public virtual DbSet<Werkcodegroep> Werkcodegroepen { get; set; }
        public virtual DbSet<Werkcode> Werkcodes { get; set; }

        /// <summary>
        /// Tables and columns as the suite's own SQL names them; the others carry the entity's and the property's name.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            base.OnModelCreating(modelBuilder);
            IgnoreNonEntityClasses(modelBuilder, typeof(BRANODEX.Domain.EntityBase));
            
            // The client role shares the key of its relation; the PDFs of an invoice are columns of its row.
            modelBuilder.Entity<Klant>().HasRequired(k => k.Relatie).WithOptional(r => r.Klant);
            // Sub-customers are the clients invoiced to another relation.
            modelBuilder.Entity<Klant>().HasOptional(k => k.FactuurNaarRelatie).WithMany(r => r.Subklanten).HasForeignKey(k => k.FactuurNaarRelatieID);
            modelBuilder.Entity<Factuur>().HasRequired(f => f.Data).WithRequiredPrincipal(d => d.Factuur);
            modelBuilder.Entity<FactuurData>().ToTable("tblFacturen");
            
            modelBuilder.Entity<FactuurReportDefinition>().HasRequired(d => d.Factuur).WithOptional(f => f.FactuursjabloonData);

            modelBuilder.Entity<Aanhef>().ToTable("tblAanhef");
            modelBuilder.Entity<Afdeling>().ToTable("tblAfdelingen");
            modelBuilder.Entity<ArtikelBtwType>().ToTable("tblArtikelBtwTypen");
            modelBuilder.Entity<ArtikelWerkcode>().ToTable("tblArtikelWerkcodes");
            modelBuilder.Entity<Artikeleenheid>().ToTable("tblArtikeleenheden");
            modelBuilder.Entity<Artikel>().ToTable("tblArtikelen");
            modelBuilder.Entity<Artikelprijs>().ToTable("tblArtikelprijzen");
            modelBuilder.Entity<Bank>().ToTable("tblBanken");
            modelBuilder.Entity<BtwCode>().ToTable("tblBTWCodes");
            modelBuilder.Entity<BtwType>().ToTable("tblBTWTypen");
            modelBuilder.Entity<Contactpersoon>().ToTable("tblRelatieContactpersonen");
            modelBuilder.Entity<Dagaccordering>().ToTable("tblDagaccorderingen");
            modelBuilder.Entity<Dagregistratie>().ToTable("tblDagregistraties");
            modelBuilder.Entity<Entiteit>().ToTable("tblEntiteiten");
            modelBuilder.Entity<Facturatie>().ToTable("tblFacturaties");
            modelBuilder.Entity<Factuur>().ToTable("tblFacturen");
            modelBuilder.Entity<Factuurafspraakregel>().ToTable("tblFactuurafspraakregels");
            modelBuilder.Entity<Factuurafspraak>().ToTable("tblFactuurafspraken");
            modelBuilder.Entity<Factuurregel>().ToTable("tblFactuurregels");
            modelBuilder.Entity<Functie>().ToTable("tblFuncties");
            modelBuilder.Entity<KlantArtikelprijs>().ToTable("tblKlantArtikelprijzen");
            modelBuilder.Entity<KlantPersoneelstarief>().ToTable("tblKlantPersoneelstarieven");
            modelBuilder.Entity<KlantWerkcodetarief>().ToTable("tblKlantWerkcodetarieven");
            modelBuilder.Entity<Land>().ToTable("tblIsoLanden");
            modelBuilder.Entity<OpslagKortingRegel>().ToTable("tblOpslagKortingRegels");
            modelBuilder.Entity<Personeelslid>().ToTable("tblPersoneelEigen");
            modelBuilder.Entity<PersoneelTariefcode>().ToTable("tblPersoneelTariefcodes");
            modelBuilder.Entity<Prijsperiode>().ToTable("tblPrijsperiodes");
            modelBuilder.Entity<Relatie>().ToTable("tblNAW");
            modelBuilder.Entity<Tariefcodebedrag>().ToTable("tblTariefcodebedragen");
            modelBuilder.Entity<WerkcodeArtikel>().ToTable("tblWerkcodeArtikelen");
            modelBuilder.Entity<WerkcodeBtwType>().ToTable("tblWerkcodeBtwTypen");
            modelBuilder.Entity<WerkcodeTariefcode>().ToTable("tblWerkcodeTariefcodes");
            modelBuilder.Entity<Werkcodegroep>().ToTable("tblWerkcodegroepen");
            modelBuilder.Entity<Werkcode>().ToTable("tblWerkcodes");
            modelBuilder.Entity<Klant>().ToTable("Klanten");
            modelBuilder.Entity<Persoon>().ToTable("tblPersonen");
            modelBuilder.Entity<RelatieAdres>().ToTable("tblRelatieAdressen");
            modelBuilder.Entity<Adres>().ToTable("tblAdressen");

            // Foreign keys of the navigation properties.
            modelBuilder.Entity<Aanhef>().HasMany(a => a.Personen).WithOptional().Map(m => m.MapKey("AanhefID"));
            modelBuilder.Entity<Factuur>().HasOptional(f => f.Afspraak).WithMany(a => a.Facturen).HasForeignKey(f => f.AfspraakID);
            modelBuilder.Entity<Abonnementregel>().HasRequired(r => r.Factuurafspraak).WithMany(a => a.Abonnementregels).HasForeignKey(r => r.AfspraakID);
            modelBuilder.Entity<Factuurafspraak>().HasMany(a => a.Dagregistraties).WithOptional().HasForeignKey(d => d.AfspraakID);
            modelBuilder.Entity<FactuurafspraakKopie>().HasRequired(k => k.Factuurafspraak).WithMany(a => a.FactuurafspraakKopieën).HasForeignKey(k => k.FactuurafspraakID);

            // Values the screens and services fill at run time; no column holds them.
            modelBuilder.Entity<Factuur>().Ignore(f => f.AllPropertiesLoaded).Ignore(f => f.FactuurdossierInformation).Ignore(f => f.HeeftGrondslag)
                .Ignore(f => f.PrintPdfData).Ignore(f => f.PrintSpecificatiePdfData).Ignore(f => f.PrintUblData).Ignore(f => f.Status).Ignore(f => f.AbonnementFactuurtype);
            modelBuilder.Entity<Factuurafspraak>().Ignore(a => a.Afspraakfacturen);
            modelBuilder.Entity<Facturatie>().Ignore(f => f.OverigeFacturaties);
            modelBuilder.Entity<WerkcodegroepBtwType>().Ignore(t => t.InheritedBtwCode).Ignore(t => t.InheritedOmzetrekening).Ignore(t => t.AfwijkendeInheritedOmzetrekening);
            modelBuilder.Entity<AbonnementsartikelBtwType>().Ignore(t => t.InheritedBtwCode).Ignore(t => t.InheritedOmzetrekening).Ignore(t => t.AfwijkendeInheritedOmzetrekening);

            // Columns that the suite's SQL names otherwise than the property.
            modelBuilder.Entity<Aanhef>().Property(a => a.Naam).HasColumnName("Aanhef");
            modelBuilder.Entity<Afdeling>().Property(a => a.ID).HasColumnName("AfdelingID");
            modelBuilder.Entity<Afdeling>().Property(a => a.Naam).HasColumnName("Afdeling");
            modelBuilder.Entity<Bank>().Property(b => b.ID).HasColumnName("BankID");
            modelBuilder.Entity<Bank>().Property(b => b.Naam).HasColumnName("Bank");
            modelBuilder.Entity<BtwCode>().Property(c => c.ID).HasColumnName("BTW_id");
            modelBuilder.Entity<BtwCode>().Property(c => c.Naam).HasColumnName("Code");
            modelBuilder.Entity<BtwCode>().Property(c => c.ClassicPercentage).HasColumnName("Perc");
            modelBuilder.Entity<BtwType>().Property(t => t.Naam).HasColumnName("BtwType");
            modelBuilder.Entity<Entiteit>().Property(e => e.Naam).HasColumnName("Entiteit");
            modelBuilder.Entity<Entiteit>().Property(e => e.Postcode).HasColumnName("PC");
            modelBuilder.Entity<Functie>().Property(f => f.ID).HasColumnName("FunctieID");
            modelBuilder.Entity<Functie>().Property(f => f.Naam).HasColumnName("Omschrijving");
            var klant = modelBuilder.Entity<Klant>();
            klant.Property(k => k.ID).HasColumnName("RelatieID");
            klant.Property(k => k.Klantnummer).HasColumnName("KlantNr");
            klant.Property(k => k.IsVervallen).HasColumnName("Vervallen");
            klant.Property(k => k.KvkNummer).HasColumnName("KvK-nummer");
            klant.Property(k => k.DeclarantID).HasColumnName("Declarant");
            klant.Property(k => k.FactuurNaarRelatieID).HasColumnName("FactuurAanDerde");
            var personeelslid = modelBuilder.Entity<Personeelslid>();
            personeelslid.Property(p => p.ID).HasColumnName("PersoonID");
            personeelslid.Property(p => p.VolledigeNaam).HasColumnName("NaamPersoneel");
            personeelslid.Property(p => p.Gebruikersnaam).HasColumnName("Inlognaam");
            personeelslid.Property(p => p.Overlijdensdatum).HasColumnName("DatumOverlijden");
            personeelslid.Property(p => p.IsAccountant).HasColumnName("Accountant");
            personeelslid.Property(p => p.IsClientbegeleider).HasColumnName("Client begeleider");
            personeelslid.Property(p => p.IsDeclarant).HasColumnName("Declarant");
            personeelslid.Property(p => p.IsFiscaalAdviseur).HasColumnName("Fiscaal adviseur");
            personeelslid.Property(p => p.IsKwaliteitsbeoordelaar).HasColumnName("KwaliteitsBeoordelaar");
            var relatie = modelBuilder.Entity<Relatie>();
            relatie.Property(r => r.ID).HasColumnName("RelatieID");
            relatie.Property(r => r.Naam).HasColumnName("BedrijfsNaam");
            relatie.Property(r => r.Telefoonnummer).HasColumnName("TelNr");
            relatie.Property(r => r.Email).HasColumnName("E-Mail");
            relatie.Property(r => r.EntiteitID).HasColumnName("Entiteit");
            var werkcode = modelBuilder.Entity<Werkcode>();
            werkcode.Property(w => w.ID).HasColumnName("Werkcode");
            werkcode.Property(w => w.IsActief).HasColumnName("ActiefJN");
            werkcode.Property(w => w.IsDirect).HasColumnName("Direct");
            werkcode.Property(w => w.IsIndirect).HasColumnName("Indirect");
        }
    }
}
