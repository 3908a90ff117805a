using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A currency.
    /// </summary>
    [DisplayName("Valuta")]
    [MetadataType(typeof(Metadata))]
    public class Valuta : EntityBase, IEntity
    {
        private int _iD;
        private string _code;
        private string _omschrijving;
        private bool _isOnbekend;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Code
        {
            get { return _code; }
            set { _code = value; RaisePropertyChanged("Code"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public bool IsOnbekend
        {
            get { return _isOnbekend; }
            set { _isOnbekend = value; RaisePropertyChanged("IsOnbekend"); }
        }

        public class Metadata
        {
        }
    }
}
