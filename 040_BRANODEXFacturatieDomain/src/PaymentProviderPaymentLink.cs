using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A payment link made for an invoice.
    /// </summary>
    [DisplayName("PaymentProviderPaymentLink")]
    [MetadataType(typeof(Metadata))]
    public class PaymentProviderPaymentLink : EntityBase, IEntity
    {
        private int _iD;
        private string _referenceId;
        private string _uri;
        private string _description;
        private string _currencyCode;
        private decimal _amount;
        private DateTime _createdAt;
        private DateTime? _expiredAt;
        private int? _factuurID;
        private int _paymentProviderAccountId;
        private Factuur _factuur;
        private PaymentProviderAccount _paymentProviderAccount;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string ReferenceId
        {
            get { return _referenceId; }
            set { _referenceId = value; RaisePropertyChanged("ReferenceId"); }
        }

        public string Uri
        {
            get { return _uri; }
            set { _uri = value; RaisePropertyChanged("Uri"); }
        }

        public string Description
        {
            get { return _description; }
            set { _description = value; RaisePropertyChanged("Description"); }
        }

        public string CurrencyCode
        {
            get { return _currencyCode; }
            set { _currencyCode = value; RaisePropertyChanged("CurrencyCode"); }
        }

        public decimal Amount
        {
            get { return _amount; }
            set { _amount = value; RaisePropertyChanged("Amount"); }
        }

        public DateTime CreatedAt
        {
            get { return _createdAt; }
            set { _createdAt = value; RaisePropertyChanged("CreatedAt"); }
        }

        public DateTime? ExpiredAt
        {
            get { return _expiredAt; }
            set { _expiredAt = value; RaisePropertyChanged("ExpiredAt"); }
        }

        public int? FactuurID
        {
            get { return _factuurID; }
            set { _factuurID = value; RaisePropertyChanged("FactuurID"); }
        }

        public int PaymentProviderAccountId
        {
            get { return _paymentProviderAccountId; }
            set { _paymentProviderAccountId = value; RaisePropertyChanged("PaymentProviderAccountId"); }
        }

        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set { _factuur = value; RaisePropertyChanged("Factuur"); }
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
