using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A group of clients.
    /// </summary>
    [DisplayName("Klantgroep")]
    [MetadataType(typeof(Metadata))]
    public class Klantgroep : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<Klant> _klanten;

        public Klantgroep()
        {
            Klanten = new ObservableCollection<Klant>();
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

        public virtual ObservableCollection<Klant> Klanten
        {
            get { return _klanten; }
            set { _klanten = value; RaisePropertyChanged("Klanten"); }
        }

        public class Metadata
        {
        }
    }
}
