using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A VAT line of an invoice: the amount and VAT per percentage.
    /// </summary>
    [DisplayName("BtwRegel")]
    [MetadataType(typeof(Metadata))]
    public class BtwRegel : EntityBase, IEntity
    {
        private int _iD;
        private int _factuurID;
        private string _omschrijving;
        private decimal _btwPercentage;
        private decimal _bedrag;
        private decimal _btwBedrag;
        private Factuur _factuur;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int FactuurID
        {
            get { return _factuurID; }
            set { _factuurID = value; RaisePropertyChanged("FactuurID"); }
        }

        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
        }

        public decimal BtwPercentage
        {
            get { return _btwPercentage; }
            set { _btwPercentage = value; RaisePropertyChanged("BtwPercentage"); }
        }

        /// <summary>
        /// The amount the VAT is charged over; setting it also sets the VAT amount at the line's
        /// percentage, rounded to cents.
        /// </summary>
        public decimal Bedrag
        {
            get { return _bedrag; }
            set
            {
                _bedrag = value;
                RaisePropertyChanged("Bedrag");
                BtwBedrag = System.Math.Round(value * BtwPercentage / 100, 2, System.MidpointRounding.AwayFromZero);
            }
        }

        public decimal BtwBedrag
        {
            get { return _btwBedrag; }
            set { _btwBedrag = value; RaisePropertyChanged("BtwBedrag"); }
        }

        public virtual Factuur Factuur
        {
            get { return _factuur; }
            set { _factuur = value; RaisePropertyChanged("Factuur"); }
        }

      public BtwRegel Clone() => (BtwRegel)MemberwiseClone();

        public class Metadata
        {
        }
    }
}
