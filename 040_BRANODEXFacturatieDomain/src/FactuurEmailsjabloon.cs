using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// An e-mail template for sending invoices.
    /// </summary>
    [DisplayName("FactuurEmailsjabloon")]
    [MetadataType(typeof(Metadata))]
    public class FactuurEmailsjabloon : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _omschrijving;
        private byte[] _data;
        private bool _isDefault;
        private bool _supportsPaymentLink;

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

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public byte[] Data
        {
            get { return _data; }
            set { _data = value; RaisePropertyChanged("Data"); }
        }

        public bool IsDefault
        {
            get { return _isDefault; }
            set { _isDefault = value; RaisePropertyChanged("IsDefault"); }
        }

        public bool SupportsPaymentLink
        {
            get { return _supportsPaymentLink; }
            set { _supportsPaymentLink = value; RaisePropertyChanged("SupportsPaymentLink"); }
        }

      public override string ToString() => Naam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
