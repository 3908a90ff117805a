/*
 * Represents an insurance policy tied to a relation, with policy details, dates, amounts, ledger
 * fields and an optional contract document reference. As in the sibling entities, every setter
 * stores its value, passes the property name to the private OnPropertyChanged and then raises the
 * change notification. Here OnPropertyChanged enforces one rule between ContractDocID and
 * IsContractAanwezig: a positive document id forces the presence flag to true. ToString falls back
 * to the base text when Naam is blank. The nested Metadata requires Naam and bounds the string
 * lengths and Looptijd.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    // Verzekering
    [DisplayName("Verzekering")]
    [MetadataType (typeof (Metadata))]
    public class Verzekering : EntityBase, IEntity
    {
        /// <summary>
        /// Blank means null, empty or only whitespace. For example, a Naam of three spaces returns
        /// base.ToString(), while a Naam of "Opstal" returns "Opstal".
        /// </summary>
        public override String ToString()
        {
            return !String.IsNullOrWhiteSpace(Naam) ? Naam : base.ToString();
        }

        /// <summary>
        /// Keeps IsContractAanwezig true whenever ContractDocID is greater than zero; every other
        /// property name passes through with no effect. It runs before the setter's own
        /// RaisePropertyChanged, so any flag change is announced first.
        /// </summary>
        private void OnPropertyChanged(String propertyName)
        {
            switch (propertyName)
            {
                case "ContractDocID":
                    // A null ContractDocID counts as not greater than zero, so null, 0 or a
                    // negative id leave the flag alone. For example, setting ContractDocID to 7
                    // while the flag is false sets the flag to true, and IsContractAanwezig is
                    // raised before ContractDocID's own notification. Clearing ContractDocID later
                    // does not reset the flag.
                    if (ContractDocID > 0 && !IsContractAanwezig)
                    {
                        IsContractAanwezig = true;
                    }

                    break;

                case "IsContractAanwezig":
                    // Setting the flag to false while ContractDocID is 7 sets it straight back to
                    // true. The nested setter call re-enters this method, finds the flag true and
                    // stops, so the recursion ends after one level. Listeners then see
                    // IsContractAanwezig raised twice.
                    if (!IsContractAanwezig && ContractDocID > 0)
                    {
                        IsContractAanwezig = true;
                    }

                    break;
            }
        }

        #region Fields
	    #endregion Fields
        #region Properties

        private Int32 _id;
        public Int32 ID 
        { 
            get 
            { 
                return _id; 
            }
            set
            {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }
        /// <summary>
        /// RelatieID here is non-nullable, unlike in the other entities, so it stays 0 until it is
        /// assigned.
        /// </summary>
        private Int32 _relatieId;
        public Int32 RelatieID 
        { 
            get 
            { 
                return _relatieId; 
            }
            set
            {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }
        private String _naam;
        public String Naam 
        { 
            get 
            { 
                return _naam; 
            }
            set
            {
                _naam = value;
                OnPropertyChanged("Naam");
                RaisePropertyChanged("Naam");
            }
        }
        private String _object;
        public String Object 
        { 
            get 
            { 
                return _object; 
            }
            set
            {
                _object = value;
                OnPropertyChanged("Object");
                RaisePropertyChanged("Object");
            }
        }
        private String _polisnummer;
        public String Polisnummer 
        { 
            get 
            { 
                return _polisnummer; 
            }
            set
            {
                _polisnummer = value;
                OnPropertyChanged("Polisnummer");
                RaisePropertyChanged("Polisnummer");
            }
        }
        private String _verzekeraar;
        public String Verzekeraar 
        { 
            get 
            { 
                return _verzekeraar; 
            }
            set
            {
                _verzekeraar = value;
                OnPropertyChanged("Verzekeraar");
                RaisePropertyChanged("Verzekeraar");
            }
        }
        /// <summary>
        /// Ingangsdatum, Looptijd and Einddatum are set on their own; setting one does not change
        /// the others.
        /// </summary>
        private DateTime? _ingangsdatum;
        public DateTime? Ingangsdatum 
        { 
            get 
            { 
                return _ingangsdatum; 
            }
            set
            {
                _ingangsdatum = value;
                OnPropertyChanged("Ingangsdatum");
                RaisePropertyChanged("Ingangsdatum");
            }
        }
        private Int16? _looptijd;
        public Int16? Looptijd 
        { 
            get 
            { 
                return _looptijd; 
            }
            set
            {
                _looptijd = value;
                OnPropertyChanged("Looptijd");
                RaisePropertyChanged("Looptijd");
            }
        }
        private DateTime? _einddatum;
        public DateTime? Einddatum 
        { 
            get 
            { 
                return _einddatum; 
            }
            set
            {
                _einddatum = value;
                OnPropertyChanged("Einddatum");
                RaisePropertyChanged("Einddatum");
            }
        }
        /// <summary>
        /// VerzekerdBedrag, Jaarpremie and Balanspost are Int32?, so they hold whole numbers only.
        /// </summary>
        private Int32? _verzekerdBedrag;
        public Int32? VerzekerdBedrag 
        { 
            get 
            { 
                return _verzekerdBedrag; 
            }
            set
            {
                _verzekerdBedrag = value;
                OnPropertyChanged("VerzekerdBedrag");
                RaisePropertyChanged("VerzekerdBedrag");
            }
        }
        private Int32? _jaarpremie;
        public Int32? Jaarpremie 
        { 
            get 
            { 
                return _jaarpremie; 
            }
            set
            {
                _jaarpremie = value;
                OnPropertyChanged("Jaarpremie");
                RaisePropertyChanged("Jaarpremie");
            }
        }
        private Int32? _balanspost;
        public Int32? Balanspost 
        { 
            get 
            { 
                return _balanspost; 
            }
            set
            {
                _balanspost = value;
                OnPropertyChanged("Balanspost");
                RaisePropertyChanged("Balanspost");
            }
        }
        private Int16? _grootboeknummer;
        public Int16? Grootboeknummer 
        { 
            get 
            { 
                return _grootboeknummer; 
            }
            set
            {
                _grootboeknummer = value;
                OnPropertyChanged("Grootboeknummer");
                RaisePropertyChanged("Grootboeknummer");
            }
        }
        private String _commentaar;
        public String Commentaar 
        { 
            get 
            { 
                return _commentaar; 
            }
            set
            {
                _commentaar = value;
                OnPropertyChanged("Commentaar");
                RaisePropertyChanged("Commentaar");
            }
        }
        private Boolean _isVervallen;
        public Boolean IsVervallen 
        { 
            get 
            { 
                return _isVervallen; 
            }
            set
            {
                _isVervallen = value;
                OnPropertyChanged("IsVervallen");
                RaisePropertyChanged("IsVervallen");
            }
        }
        private Int32? _contractDocId;
        public Int32? ContractDocID 
        { 
            get 
            { 
                return _contractDocId; 
            }
            set
            {
                _contractDocId = value;
                OnPropertyChanged("ContractDocID");
                RaisePropertyChanged("ContractDocID");
            }
        }
        private Boolean _isContractAanwezig;
        public Boolean IsContractAanwezig 
        { 
            get 
            { 
                return _isContractAanwezig; 
            }
            set
            {
                _isContractAanwezig = value;
                OnPropertyChanged("IsContractAanwezig");
                RaisePropertyChanged("IsContractAanwezig");
            }
        }
        private Relatie _relatie;
        public virtual Relatie Relatie 
        { 
            get 
            { 
                return _relatie; 
            }
            set
            {
                _relatie = value;
                OnPropertyChanged("Relatie");
                RaisePropertyChanged("Relatie");
            }
        }
	    #endregion Properties

        #region Data Annotations

        #region Metadata
	    /// <summary>
	    /// Only Naam is required. Dates, amounts, ledger fields and flags have no validation
	    /// attributes.
	    /// </summary>
	    public class Metadata
        {
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Naam { get; set; }

            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Object { get; set; }

            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Polisnummer { get; set; }

            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Verzekeraar { get; set; }

            /// <summary>
            /// When Looptijd is present it must lie between 1 and 100, so 0 or 101 fail. Null
            /// passes, because Range does not reject null.
            /// </summary>
            [Range(1, 100, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Range")]
            public Int16? Looptijd { get; set; }
        }
	    #endregion Metadata

        #endregion Data Annotations

    }
}
