/*
 * Joins one Abonnementbundel to one Abonnementsartikel, carrying both the foreign-key IDs and the
 * navigation properties. Setting an ID does not touch the matching navigation property, or the
 * other way round, so a caller who changes one must set the other if the two are to agree. Each
 * setter stores its value and passes its name to RaisePropertyChanged.
 */
namespace BRANODEX.Facturatie.Domain
{
    public class AbonnementbundelItem : EntityBase, IEntity
    {
        private int _id;
        private int _bundelId;
        private int _artikelId;
        private Abonnementbundel _bundel;
        private Abonnementsartikel _artikel;

        public AbonnementbundelItem()
        {
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public int BundelID
        {
            get { return _bundelId; }
            set
            {
                _bundelId = value;
                RaisePropertyChanged("BundelID");
            }
        }

        public int ArtikelID
        {
            get { return _artikelId; }
            set
            {
                _artikelId = value;
                RaisePropertyChanged("ArtikelID");
            }
        }

        public virtual Abonnementbundel Bundel
        {
            get { return _bundel; }
            set
            {
                _bundel = value;
                RaisePropertyChanged("Bundel");
            }
        }

        public virtual Abonnementsartikel Artikel
        {
            get { return _artikel; }
            set
            {
                _artikel = value;
                RaisePropertyChanged("Artikel");
            }
        }
    }
}
