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
        /// Tables whose name the suite's own SQL gives; the others carry the entity's name.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            base.OnModelCreating(modelBuilder);
            IgnoreNonEntityClasses(modelBuilder, typeof(BRANODEX.Domain.EntityBase));
            
            // The client role shares the key of its relation.
            modelBuilder.Entity<Klant>().HasRequired(k => k.Relatie).WithOptional(r => r.Klant);
            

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
        }
    }
}
