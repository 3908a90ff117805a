using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Links a work code to an article.
    /// </summary>
    [DisplayName("WerkcodeArtikel")]
    [MetadataType(typeof(Metadata))]
    public class WerkcodeArtikel : EntityBase, IEntity
    {
        private int _iD;
        private string _werkcodeID;
        private int _artikelID;
        private Werkcode _werkcode;
        private Artikel _artikel;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeID; }
            set { _werkcodeID = value; RaisePropertyChanged("WerkcodeID"); }
        }

        public int ArtikelID
        {
            get { return _artikelID; }
            set { _artikelID = value; RaisePropertyChanged("ArtikelID"); }
        }

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
        }

        public virtual Artikel Artikel
        {
            get { return _artikel; }
            set { _artikel = value; RaisePropertyChanged("Artikel"); }
        }

        public class Metadata
        {
        }
    }
}
