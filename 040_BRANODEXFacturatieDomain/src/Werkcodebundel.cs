using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A bundle of work codes and articles that are registered together.
    /// </summary>
    [DisplayName("Werkcodebundel")]
    [MetadataType(typeof(Metadata))]
    public class Werkcodebundel : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<WerkcodebundelItem> _items;

        public Werkcodebundel()
        {
            Items = new ObservableCollection<WerkcodebundelItem>();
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

        public virtual ObservableCollection<WerkcodebundelItem> Items
        {
            get { return _items; }
            set { _items = value; RaisePropertyChanged("Items"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
