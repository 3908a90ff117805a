using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A work code or article in a bundle.
    /// </summary>
    [DisplayName("WerkcodebundelItem")]
    [MetadataType(typeof(Metadata))]
    public class WerkcodebundelItem : EntityBase, IEntity
    {
        private int _iD;
        private int _bundelID;
        private string _werkcodeID;
        private int? _artikelID;
        private Werkcodebundel _bundel;
        private Werkcode _werkcode;
        private Artikel _artikel;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int BundelID
        {
            get { return _bundelID; }
            set { _bundelID = value; RaisePropertyChanged("BundelID"); }
        }

        public string WerkcodeID
        {
            get { return _werkcodeID; }
            set { _werkcodeID = value; RaisePropertyChanged("WerkcodeID"); }
        }

        public int? ArtikelID
        {
            get { return _artikelID; }
            set { _artikelID = value; RaisePropertyChanged("ArtikelID"); }
        }

        public virtual Werkcodebundel Bundel
        {
            get { return _bundel; }
            set { _bundel = value; RaisePropertyChanged("Bundel"); }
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
