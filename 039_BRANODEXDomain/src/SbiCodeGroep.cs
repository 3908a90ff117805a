using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A group of SBI codes.
    /// </summary>
    [DisplayName("SbiCodeGroep")]
    [MetadataType(typeof(Metadata))]
    public class SbiCodeGroep : EntityBase, IEntity
    {
        private int _iD;
        private string _omschrijving;
        private ObservableCollection<SbiCode> _sbiCodes;

        public SbiCodeGroep()
        {
            SbiCodes = new ObservableCollection<SbiCode>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public virtual ObservableCollection<SbiCode> SbiCodes
        {
            get { return _sbiCodes; }
            set { _sbiCodes = value; RaisePropertyChanged("SbiCodes"); }
        }

        public class Metadata
        {
        }
    }
}
