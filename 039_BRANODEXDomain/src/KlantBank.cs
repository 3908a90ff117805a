/*
 * Holds one bank account record for a relation: the keys that link it to a relation and a bank,
 * account, contact and currency data, and the linked Relatie, Bank and Valuta objects. Every
 * setter stores the value and then calls RaisePropertyChanged with the property's own name. None
 * of them checks whether the value changed, so listeners hear about every assignment. The
 * validation rules are not on the properties but on the nested Metadata class, which the
 * MetadataType attribute attaches to this type.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    // KlantBank
    [DisplayName("Bank")]
    [MetadataType (typeof (Metadata))]
    public class KlantBank : EntityBase, IEntity
    {

        #region Fields
	    #endregion Fields
        #region Properties

        /// <summary>
        /// The ID fields sit beside the navigation objects, and the two sides are set separately:
        /// assigning RelatieID or BankID does not change Relatie or Bank, and the reverse holds
        /// too.
        /// </summary>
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
                // The string must match the property name exactly. If the property is renamed and
                // the string is not, listeners are told about a name that no longer exists.
                RaisePropertyChanged("ID") ;
            }
        }
        private Int32? _relatieId;
        public Int32? RelatieID 
        { 
            get 
            { 
                return _relatieId; 
            }
            set
            { 
                _relatieId = value;
                RaisePropertyChanged("RelatieID") ;
            }
        }
        private Int32? _bankId;
        public Int32? BankID 
        { 
            get 
            { 
                return _bankId; 
            }
            set
            { 
                _bankId = value;
                RaisePropertyChanged("BankID") ;
            }
        }
        private String _bankrekeningnummer;
        public String Bankrekeningnummer 
        { 
            get 
            { 
                return _bankrekeningnummer; 
            }
            set
            { 
                _bankrekeningnummer = value;
                RaisePropertyChanged("Bankrekeningnummer") ;
            }
        }
        private String _bankmanager;
        public String Bankmanager 
        { 
            get 
            { 
                return _bankmanager; 
            }
            set
            { 
                _bankmanager = value;
                RaisePropertyChanged("Bankmanager") ;
            }
        }
        private String _telefoonnummer;
        public String Telefoonnummer 
        { 
            get 
            { 
                return _telefoonnummer; 
            }
            set
            { 
                _telefoonnummer = value;
                RaisePropertyChanged("Telefoonnummer") ;
            }
        }
        private String _fax;
        public String Fax 
        { 
            get 
            { 
                return _fax; 
            }
            set
            { 
                _fax = value;
                RaisePropertyChanged("Fax") ;
            }
        }
        private String _mobiel;
        public String Mobiel 
        { 
            get 
            { 
                return _mobiel; 
            }
            set
            { 
                _mobiel = value;
                RaisePropertyChanged("Mobiel") ;
            }
        }
        private String _email;
        public String Email 
        { 
            get 
            { 
                return _email; 
            }
            set
            { 
                _email = value;
                RaisePropertyChanged("Email") ;
            }
        }
        private String _bic;
        public String BIC 
        { 
            get 
            { 
                return _bic; 
            }
            set
            { 
                _bic = value;
                RaisePropertyChanged("BIC") ;
            }
        }
        private String _valutaCode;
        public String ValutaCode 
        { 
            get 
            { 
                return _valutaCode; 
            }
            set
            { 
                _valutaCode = value;
                RaisePropertyChanged("ValutaCode") ;
            }
        }
        private Relatie _relatie;
        /// <summary>
        /// Relatie, Bank and Valuta are virtual, so derived types can override them. Replacing one
        /// of them raises only its own name, not the name of the matching ID property.
        /// </summary>
        public virtual Relatie Relatie 
        { 
            get 
            { 
                return _relatie; 
            }
            set
            { 
                _relatie = value;
                RaisePropertyChanged("Relatie") ;
            }
        }
        private Bank _bank;
        public virtual Bank Bank
        { 
            get 
            { 
                return _bank; 
            }
            set
            { 
                _bank = value;
                RaisePropertyChanged("Bank") ;
            }
        }
        private Valuta _valuta;
        public virtual Valuta Valuta
        { 
            get 
            { 
                return _valuta; 
            }
            set
            { 
                _valuta = value;
                RaisePropertyChanged("Valuta") ;
            }
        }
	    #endregion Properties

	    #region Constructors

        public KlantBank()
        {
        }

	    #endregion Constructors

        #region Data Annotations

        #region Metadata
	    /// <summary>
	    /// Only the attributes here matter. Each member name must match a KlantBank property for
	    /// MetadataType to apply its rules. Error texts come from the ValidationMessages resources
	    /// by key: Required, StringLength or Invalid.
	    /// </summary>
	    public class Metadata
        {
            /// <summary>
            /// Bank is the only required member, so a null Bank fails validation. RelatieID and
            /// BankID have no rule here.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
            public virtual Bank Bank { get; set; }

            /// <summary>
            /// StringLength sets only a maximum, and null or empty strings pass it. For example, a
            /// 51-character account number fails with the StringLength message, while 50 characters
            /// pass.
            /// </summary>
            [Display(Name = "IBAN / bankrekening")]
            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Bankrekeningnummer { get; set; }

            [StringLength(64, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String BIC { get; set; }

            [StringLength(200, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Bankmanager { get; set; }

            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Telefoonnummer { get; set; }

            public String Valuta { get; set; }

            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String ValutaCode { get; set; }

            /// <summary>
            /// Fax and Mobiel allow 15 characters, fewer than the 50 allowed for Telefoonnummer.
            /// </summary>
            [StringLength(15, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Fax { get; set; }

            [StringLength(15, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Mobiel { get; set; }

            /// <summary>
            /// Email must pass both the project's Email attribute and a 100-character limit. Each
            /// failure reports its own resource message.
            /// </summary>
            [Domain.DataAnnotations.Email(ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(100, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
            public String Email { get; set; }
        }
	    #endregion Metadata

        #endregion Data Annotations

    }
}
