using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A payment provider (such as Mollie).
    /// </summary>
    [DisplayName("PaymentProvider")]
    [MetadataType(typeof(Metadata))]
    public class PaymentProvider : EntityBase, IEntity
    {
        private int _iD;
        private string _name;
        private DateTime _createdAt;
        private DateTime? _lastModifiedAt;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Name
        {
            get { return _name; }
            set { _name = value; RaisePropertyChanged("Name"); }
        }

        public DateTime CreatedAt
        {
            get { return _createdAt; }
            set { _createdAt = value; RaisePropertyChanged("CreatedAt"); }
        }

        public DateTime? LastModifiedAt
        {
            get { return _lastModifiedAt; }
            set { _lastModifiedAt = value; RaisePropertyChanged("LastModifiedAt"); }
        }

      public override string ToString() => Name ?? base.ToString();

        public class Metadata
        {
        }
    }
}
