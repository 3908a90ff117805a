using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A free field that relations can be given a value for.
    /// </summary>
    [DisplayName("RelatieVrijVeld")]
    [MetadataType(typeof(Metadata))]
    public class RelatieVrijVeld : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<RelatieVrijVeldWaarde> _waarden;

        public RelatieVrijVeld()
        {
            Waarden = new ObservableCollection<RelatieVrijVeldWaarde>();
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

        public virtual ObservableCollection<RelatieVrijVeldWaarde> Waarden
        {
            get { return _waarden; }
            set { _waarden = value; RaisePropertyChanged("Waarden"); }
        }

        public class Metadata
        {
        }
    }
}
