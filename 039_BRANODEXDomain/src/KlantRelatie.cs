using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// Links a relation to a related relation (its Chamber of Commerce, tax office, UWV, ...).
    /// </summary>
    [DisplayName("KlantRelatie")]
    [MetadataType(typeof(Metadata))]
    public class KlantRelatie : EntityBase, IEntity
    {
        private int _iD;
        private int _relatieID;
        private int _gerelateerdeRelatieID;
        private Relatie _relatie;
        private Relatie _gerelateerdeRelatie;
        private int? _relatieSoortID;
        private RelatieSoort _relatieSoort;
        private ObservableCollection<KlantRelatieContactpersoon> _klantRelatieContactpersonen;

        public KlantRelatie()
        {
            KlantRelatieContactpersonen = new ObservableCollection<KlantRelatieContactpersoon>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public int GerelateerdeRelatieID
        {
            get { return _gerelateerdeRelatieID; }
            set { _gerelateerdeRelatieID = value; RaisePropertyChanged("GerelateerdeRelatieID"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public virtual Relatie GerelateerdeRelatie
        {
            get { return _gerelateerdeRelatie; }
            set { _gerelateerdeRelatie = value; RaisePropertyChanged("GerelateerdeRelatie"); }
        }

        public int? RelatieSoortID
        {
            get { return _relatieSoortID; }
            set { _relatieSoortID = value; RaisePropertyChanged("RelatieSoortID"); }
        }

        public virtual RelatieSoort RelatieSoort
        {
            get { return _relatieSoort; }
            set { _relatieSoort = value; RaisePropertyChanged("RelatieSoort"); }
        }

        public virtual ObservableCollection<KlantRelatieContactpersoon> KlantRelatieContactpersonen
        {
            get { return _klantRelatieContactpersonen; }
            set { _klantRelatieContactpersonen = value; RaisePropertyChanged("KlantRelatieContactpersonen"); }
        }

        public class Metadata
        {
        }
    }
}
