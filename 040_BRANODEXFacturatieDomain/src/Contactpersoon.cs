using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A contact person of a relation.
    /// </summary>
    [DisplayName("Contactpersoon")]
    [MetadataType(typeof(Metadata))]
    public class Contactpersoon : EntityBase, IEntity
    {
        private int _iD;
        private int? _persoonID;
        private Persoon _persoon;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int? PersoonID
        {
            get { return _persoonID; }
            set { _persoonID = value; RaisePropertyChanged("PersoonID"); }
        }

        public virtual Persoon Persoon
        {
            get { return _persoon; }
            set { _persoon = value; RaisePropertyChanged("Persoon"); }
        }

        private int? _relatieID;

        public int? RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        private bool _isVervallen;

        public bool IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; RaisePropertyChanged("IsVervallen"); }
        }

        public class Metadata
        {
        }
    }
}
