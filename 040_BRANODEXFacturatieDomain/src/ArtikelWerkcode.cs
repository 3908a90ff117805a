using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Links an article to a work code.
    /// </summary>
    [DisplayName("ArtikelWerkcode")]
    [MetadataType(typeof(Metadata))]
    public class ArtikelWerkcode : EntityBase, IEntity
    {
        private int _iD;
        private int _artikelID;
        private string _werkcodeID;
        private Artikel _artikel;
        private Werkcode _werkcode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int ArtikelID
        {
            get { return _artikelID; }
            set { _artikelID = value; RaisePropertyChanged("ArtikelID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeID; }
            set { _werkcodeID = value; RaisePropertyChanged("WerkcodeID"); }
        }

        public virtual Artikel Artikel
        {
            get { return _artikel; }
            set { _artikel = value; RaisePropertyChanged("Artikel"); }
        }

        public virtual Werkcode Werkcode
        {
            get { return _werkcode; }
            set { _werkcode = value; RaisePropertyChanged("Werkcode"); }
        }

        public class Metadata
        {
        }
    }
}
