using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A setting of a payment provider account.
    /// </summary>
    [DisplayName("PaymentProviderAccountSetting")]
    [MetadataType(typeof(Metadata))]
    public class PaymentProviderAccountSetting : EntityBase, IEntity
    {
        private int _iD;
        private string _name;
        private string _value;
        private DateTime _createdAt;
        private DateTime? _lastModifiedAt;
        private int _paymentProviderAccountId;
        private PaymentProviderAccount _paymentProviderAccount;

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

        public string Value
        {
            get { return _value; }
            set { _value = value; RaisePropertyChanged("Value"); }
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

        public int PaymentProviderAccountId
        {
            get { return _paymentProviderAccountId; }
            set { _paymentProviderAccountId = value; RaisePropertyChanged("PaymentProviderAccountId"); }
        }

        public virtual PaymentProviderAccount PaymentProviderAccount
        {
            get { return _paymentProviderAccount; }
            set { _paymentProviderAccount = value; RaisePropertyChanged("PaymentProviderAccount"); }
        }

        public class Metadata
        {
        }
    }
}
