using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The account of an entity at a payment provider.
    /// </summary>
    [DisplayName("PaymentProviderAccount")]
    [MetadataType(typeof(Metadata))]
    public class PaymentProviderAccount : EntityBase, IEntity
    {
        private int _iD;
        private string _name;
        private DateTime _createdAt;
        private DateTime? _lastModifiedAt;
        private int _paymentProviderId;
        private PaymentProvider _paymentProvider;
        private ObservableCollection<PaymentProviderAccountSetting> _settings;
        private ObservableCollection<PaymentProviderPaymentLink> _paymentLinks;

        public PaymentProviderAccount()
        {
            Settings = new ObservableCollection<PaymentProviderAccountSetting>();
            PaymentLinks = new ObservableCollection<PaymentProviderPaymentLink>();
        }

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

        public int PaymentProviderId
        {
            get { return _paymentProviderId; }
            set { _paymentProviderId = value; RaisePropertyChanged("PaymentProviderId"); }
        }

        public virtual PaymentProvider PaymentProvider
        {
            get { return _paymentProvider; }
            set { _paymentProvider = value; RaisePropertyChanged("PaymentProvider"); }
        }

        public virtual ObservableCollection<PaymentProviderAccountSetting> Settings
        {
            get { return _settings; }
            set { _settings = value; RaisePropertyChanged("Settings"); }
        }

        public virtual ObservableCollection<PaymentProviderPaymentLink> PaymentLinks
        {
            get { return _paymentLinks; }
            set { _paymentLinks = value; RaisePropertyChanged("PaymentLinks"); }
        }

      public int Id => ID;

      public override string ToString() => Name ?? base.ToString();

        public class Metadata
        {
        }
    }
}
