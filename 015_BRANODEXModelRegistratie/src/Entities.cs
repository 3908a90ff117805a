using System.Data.Entity;
using BRANODEX.EntityFramework;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// The database context of the registration model (documents, post, notes). Screens create it
    /// with CreateDbContext from ConfigService.Current.SqlConnectionString; the database exists
    /// already, so no initializer creates or changes it.
    /// </summary>
    [DbConfigurationType(typeof(EntityFrameworkConfiguration))]
    public class Entities : DbContextBase
    {
        private static bool isInitializerSet;

        protected Entities(string sqlConnectionString)
            : base(sqlConnectionString)
        {
        }

        public static Entities CreateDbContext(string sqlConnectionString)
        {
            if (!isInitializerSet)
            {
                Database.SetInitializer<Entities>(null);
                isInitializerSet = true;
            }
            return new Entities(sqlConnectionString);
        }

        public virtual DbSet<Document> Documenten { get; set; }
        public virtual DbSet<Documenttype> Documenttypen { get; set; }
        public virtual DbSet<InkomendPoststuk> InkomendePoststukken { get; set; }
        public virtual DbSet<UitgaandPoststuk> UitgaandPoststuks { get; set; }
        public virtual DbSet<Notitie> Notities { get; set; }
        public virtual DbSet<NotitieSoort> NotitieSoorten { get; set; }
        public virtual DbSet<NotitieStatus> NotitieStatussen { get; set; }
        public virtual DbSet<Notitietype> Notitietypen { get; set; }
        public virtual DbSet<Notitieprioriteit> Notitieprioriteiten { get; set; }
        public virtual DbSet<PersoneelsLid> PersoneelsLeden { get; set; }
        public virtual DbSet<Persoon> Personen { get; set; }
        public virtual DbSet<RelatieContactpersoon> RelatieContactpersonen { get; set; }
        public virtual DbSet<Relatie> Relaties { get; set; }
        public virtual DbSet<Klant> Klanten { get; set; }
        public virtual DbSet<Leverancier> Leveranciers { get; set; }
        public virtual DbSet<KVK> KVKs { get; set; }
        public virtual DbSet<Inspectie> Inspecties { get; set; }
        public virtual DbSet<Systeem> Systemen { get; set; }
        public virtual DbSet<tblDocTrefwoorden> DocTrefwoorden { get; set; }

        /// <summary>
        /// Tables and columns as the suite's own SQL names them; the others carry the entity's and the property's name.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            base.OnModelCreating(modelBuilder);
            IgnoreNonEntityClasses(modelBuilder, typeof(BRANODEX.Domain.EntityBase));
            
            // The client and supplier roles share the key of their relation.
            modelBuilder.Entity<Klant>().HasRequired(k => k.Relatie).WithOptional(r => r.Klant);
            modelBuilder.Entity<Leverancier>().HasRequired(l => l.tblNAW).WithOptional();
            

            modelBuilder.Entity<Document>().ToTable("tblDocs");
            modelBuilder.Entity<Documenttype>().ToTable("tblDocumenttypen");
            modelBuilder.Entity<InkomendPoststuk>().ToTable("tblPostInkomend");
            modelBuilder.Entity<UitgaandPoststuk>().ToTable("tblPostUitgaand");
            modelBuilder.Entity<Notitie>().ToTable("tblNotities");
            modelBuilder.Entity<NotitieSoort>().ToTable("tblContactSoort");
            modelBuilder.Entity<Notitietype>().ToTable("tblNotitietypen");
            modelBuilder.Entity<Notitieprioriteit>().ToTable("tblNotitieprioriteiten");
            modelBuilder.Entity<PersoneelsLid>().ToTable("tblPersoneelEigen");
            modelBuilder.Entity<Persoon>().ToTable("tblPersonen");
            modelBuilder.Entity<RelatieContactpersoon>().ToTable("tblRelatieContactpersonen");
            modelBuilder.Entity<Relatie>().ToTable("tblNAW");
            modelBuilder.Entity<KVK>().ToTable("tblKVK");
            modelBuilder.Entity<Inspectie>().ToTable("tblInspectie");
            modelBuilder.Entity<Klant>().ToTable("Klanten");
            modelBuilder.Entity<Leverancier>().ToTable("Leveranciers");
            modelBuilder.Entity<NotitieStatus>().ToTable("Statussen");

            // Foreign keys of the navigation properties.
            modelBuilder.Entity<Klant>().HasOptional(k => k.tblDoc).WithMany().HasForeignKey(k => k.KvkUittrekselDocID);
            modelBuilder.Entity<Klant>().HasOptional(k => k.tblDoc1).WithMany().HasForeignKey(k => k.OpdrachtbevestigingDocID);
            modelBuilder.Entity<KVK>().HasOptional(k => k.Relatie).WithMany().Map(m => m.MapKey("RelatieID"));
            modelBuilder.Entity<Inspectie>().HasOptional(i => i.Relatie).WithMany().Map(m => m.MapKey("RelatieID"));
            var notitie = modelBuilder.Entity<Notitie>();
            notitie.HasOptional(n => n.Actie).WithMany(s => s.tblNotities).HasForeignKey(n => n.VervolgcontactsoortID);
            notitie.HasMany(n => n.NotitieBron).WithOptional().HasForeignKey(n => n.BronNotitieID);
            notitie.HasRequired(n => n.PersoneelsLidVan).WithMany().HasForeignKey(n => n.VanID);
            notitie.HasOptional(n => n.PersoneelsLidVoor).WithMany().HasForeignKey(n => n.VoorID);
            notitie.HasOptional(n => n.PersoneelsLidCC1).WithMany().HasForeignKey(n => n.CC1ID);
            notitie.HasOptional(n => n.PersoneelsLidCC2).WithMany().HasForeignKey(n => n.CC2ID);
            notitie.HasOptional(n => n.RelatieContactpersonen).WithMany(c => c.Notities).HasForeignKey(n => n.ContactpersoonID);
            notitie.HasOptional(n => n.tblNotitieprioriteiten).WithMany(p => p.tblNotities).HasForeignKey(n => n.PrioriteitID);
            var inkomend = modelBuilder.Entity<InkomendPoststuk>();
            inkomend.HasOptional(p => p.Document).WithMany().Map(m => m.MapKey("GekoppeldeDocID"));
            inkomend.HasOptional(p => p.KomtVanRelatie).WithMany().HasForeignKey(p => p.Van);
            inkomend.HasOptional(p => p.TenBehoeveVanRelatie).WithMany().HasForeignKey(p => p.Tbv);
            inkomend.HasOptional(p => p.IngeboektDoorMedewerker).WithMany().HasForeignKey(p => p.IngeboektDoor);
            inkomend.HasOptional(p => p.VoorMedewerker).WithMany().HasForeignKey(p => p.Voor);
            var uitgaand = modelBuilder.Entity<UitgaandPoststuk>();
            uitgaand.HasOptional(p => p.Document).WithMany().HasForeignKey(p => p.GekoppeldeDocID);
            uitgaand.HasOptional(p => p.Relatie_aan).WithMany().HasForeignKey(p => p.Aan);
            uitgaand.HasOptional(p => p.Relatie_dossierVan).WithMany().HasForeignKey(p => p.DossierVan);
            uitgaand.HasOptional(p => p.Relatie_tbv).WithMany().HasForeignKey(p => p.Tbv);
            uitgaand.HasOptional(p => p.Personeelslid_Van).WithMany().HasForeignKey(p => p.Van);
            uitgaand.HasOptional(p => p.Personeelslid_IngeboektDoor).WithMany().HasForeignKey(p => p.IngeboektDoor);

            // Numbers the screens hand out before saving; no column holds them.
            inkomend.Ignore(p => p.VoorlopigPoststuknummer);
            uitgaand.Ignore(p => p.VoorlopigPoststuknummer);

            // Columns that the suite's SQL names otherwise than the property.
            var document = modelBuilder.Entity<Document>();
            document.Property(d => d.ID).HasColumnName("Doc_id");
            document.Property(d => d.RelatieID).HasColumnName("Rel_id");
            document.Property(d => d.PersoonID).HasColumnName("GekoppeldeCPID");
            document.Property(d => d.MedewerkerID).HasColumnName("Registrant");
            document.Property(d => d.Onderwerp).HasColumnName("Ond");
            document.Property(d => d.Referentie).HasColumnName("Ref");
            document.Property(d => d.Trefwoorden).HasColumnName("Tref");
            document.Property(d => d.Opmerking).HasColumnName("Opm");
            inkomend.Property(p => p.ID).HasColumnName("PostNummer");
            inkomend.Property(p => p.E_mail).HasColumnName("E-mail");
            uitgaand.Property(p => p.ID).HasColumnName("PostNummer");
            uitgaand.Property(p => p.E_mail).HasColumnName("E-mail");
            var klant = modelBuilder.Entity<Klant>();
            klant.Property(k => k.ID).HasColumnName("RelatieID");
            klant.Property(k => k.Client_begeleider).HasColumnName("Client begeleider");
            klant.Property(k => k.Fiscaal_adviseur).HasColumnName("Fiscaal adviseur");
            klant.Property(k => k.KvK_nummer).HasColumnName("KvK-nummer");
            klant.Property(k => k.IB_VPB_nummer).HasColumnName("IB/VPB-nummer");
            klant.Property(k => k.LB_nummer).HasColumnName("LB-nummer");
            klant.Property(k => k.OB_nummer).HasColumnName("OB-nummer");
            klant.Property(k => k.Datum_opgericht).HasColumnName("Datum opgericht");
            modelBuilder.Entity<Leverancier>().Property(l => l.ID).HasColumnName("RelatieID");
            modelBuilder.Entity<NotitieSoort>().Property(s => s.ID).HasColumnName("ContactSoortID");
            modelBuilder.Entity<NotitieStatus>().Property(s => s.ID).HasColumnName("Statuscode");
            modelBuilder.Entity<PersoneelsLid>().Property(p => p.ID).HasColumnName("PersoonID");
            modelBuilder.Entity<PersoneelsLid>().Property(p => p.Man_vrouw).HasColumnName("Man/vrouw");
            modelBuilder.Entity<Relatie>().Property(r => r.ID).HasColumnName("RelatieID");
            modelBuilder.Entity<Relatie>().Property(r => r.E_Mail).HasColumnName("E-Mail");
            var systeem = modelBuilder.Entity<Systeem>();
            systeem.Property(s => s.PM_Progress).HasColumnName("BRANODEX-Progress");
            systeem.Property(s => s.PM_ProgressNieuw).HasColumnName("BRANODEX-ProgressNieuw");
            systeem.Property(s => s.PM_ProgressAdvanced).HasColumnName("BRANODEX-ProgressAdvanced");
            systeem.Property(s => s.PM_Perf).HasColumnName("BRANODEX-Perf");
            systeem.Property(s => s.PM_Employee).HasColumnName("BRANODEX-Employee");
            systeem.Property(s => s.PM_Planning).HasColumnName("BRANODEX-Planning");
            systeem.Property(s => s.PM_Record).HasColumnName("BRANODEX-Record");
            systeem.Property(s => s.PM_Post).HasColumnName("BRANODEX-Post");
            systeem.Property(s => s.PM_Docmaker).HasColumnName("BRANODEX-Docmaker");
            systeem.Property(s => s.PM_Time).HasColumnName("BRANODEX-Time");
            systeem.Property(s => s.PM_Invoice).HasColumnName("BRANODEX-Invoice");
        }
    }
}
