using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// A kind of document.
    /// </summary>
    [DisplayName("Documenttype")]
    [MetadataType(typeof(Metadata))]
    public class Documenttype : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<Document> _documenten;

        public Documenttype()
        {
            Documenten = new ObservableCollection<Document>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public virtual ObservableCollection<Document> Documenten
        {
            get { return _documenten; }
            set { _documenten = value; RaisePropertyChanged("Documenten"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
