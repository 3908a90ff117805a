/*
 * Models a Persoon acting as contact person for a Relatie. It holds contact details, an id linking
 * to an external CRM contact, and five child collections. Every mapped setter stores its value,
 * calls OnPropertyChanged and then raises its own notification. OnPropertyChanged adds only one
 * extra notification, for the CRM full name when the CRM id changes. PmOnlineCrmContactFullName
 * sits outside that mapped pattern and is set independently of PmOnlineCrmContactId. Length and
 * e-mail rules come from the nested Metadata class through MetadataType.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain {
    [DisplayName("Contactpersoon")]
    [MetadataType(typeof(Metadata))]
    public class RelatieContactpersoon : EntityBase, IEntity {
        /// <summary>
        /// Display name of the linked CRM contact. It is not derived from PmOnlineCrmContactId in
        /// this class, and nothing here fills or clears it when the id changes.
        /// </summary>
        private string pmOnlineCrmContactFullName;

        private int _id;
        private int _relatieId;
        private int _persoonId;
        private string _telefoonAlgemeen;
        private string _telefoonDirect;
        private string _fax;
        private string _mobiel;
        private string _email;
        private string _functie;
        private string _afdeling;
        private bool _isDefault;
        private bool _isVervallen;
        private Guid? _pmOnlineCrmContactId;
        private Relatie _relatie;
        private Persoon _persoon;
        private ObservableCollection<ContactpersoonMailcode> _contactpersoonMailcodes;
        private ObservableCollection<Bericht> _berichten;
        private ObservableCollection<ContactpersoonFunctie> _contactpersoonFuncties;
        private ObservableCollection<KlantRelatieContactpersoon> _klantRelatieContactpersonen;
        private ObservableCollection<ContactpersoonFunctie> _contactpersoonFunctiesVertegenwoordigd;

        /// <summary>
        /// This setter bypasses OnPropertyChanged and raises only its own name.
        /// </summary>
        public string PmOnlineCrmContactFullName {
            get { return pmOnlineCrmContactFullName; }
            set {
                pmOnlineCrmContactFullName = value;
                RaisePropertyChanged("PmOnlineCrmContactFullName");
            }
        }

        /// <summary>
        /// Shows the person's text when Persoon is set, and otherwise the base type's text.
        /// </summary>
        public override string ToString() {
            return Persoon != null ? Persoon.ToString() : base.ToString();
        }

        /// <summary>
        /// Starts with five empty collections so callers can add children without null checks. Each
        /// assignment goes through its setter, so each one raises a property notification during
        /// construction.
        /// </summary>
        public RelatieContactpersoon() {
            ContactpersoonMailcodes = new System.Collections.ObjectModel.ObservableCollection<ContactpersoonMailcode>();
            Berichten = new System.Collections.ObjectModel.ObservableCollection<Bericht>();
            ContactpersoonFuncties = new System.Collections.ObjectModel.ObservableCollection<ContactpersoonFunctie>();
            KlantRelatieContactpersonen = new System.Collections.ObjectModel.ObservableCollection<KlantRelatieContactpersoon>();
            ContactpersoonFunctiesVertegenwoordigd = new System.Collections.ObjectModel.ObservableCollection<ContactpersoonFunctie>();
        }
        
        /// <summary>
        /// When the CRM id changes, bindings are told to re-read the full name. The name keeps its
        /// stored value until it is set separately.
        /// </summary>
        private void OnPropertyChanged(string propertyName) {
            if (propertyName != "PmOnlineCrmContactId") return;
            RaisePropertyChanged("PmOnlineCrmContactFullName");
        }

        public int ID {
            get { return _id; }
            set {
                _id = value;
                OnPropertyChanged("ID");
                RaisePropertyChanged("ID");
            }
        }

        /// <summary>
        /// Non-nullable, unlike RelatieAandeelhouder.RelatieID, so it reads 0 until it is assigned.
        /// </summary>
        public int RelatieID {
            get { return _relatieId; }
            set {
                _relatieId = value;
                OnPropertyChanged("RelatieID");
                RaisePropertyChanged("RelatieID");
            }
        }

        /// <summary>
        /// The id and the Persoon navigation property are stored separately. Setting Persoon does
        /// not update PersoonID, and setting PersoonID does not update Persoon.
        /// </summary>
        public int PersoonID {
            get { return _persoonId; }
            set {
                _persoonId = value;
                OnPropertyChanged("PersoonID");
                RaisePropertyChanged("PersoonID");
            }
        }

        public string TelefoonAlgemeen {
            get { return _telefoonAlgemeen; }
            set {
                _telefoonAlgemeen = value;
                OnPropertyChanged("TelefoonAlgemeen");
                RaisePropertyChanged("TelefoonAlgemeen");
            }
        }

        public string TelefoonDirect {
            get { return _telefoonDirect; }
            set {
                _telefoonDirect = value;
                OnPropertyChanged("TelefoonDirect");
                RaisePropertyChanged("TelefoonDirect");
            }
        }

        public string Fax {
            get { return _fax; }
            set {
                _fax = value;
                OnPropertyChanged("Fax");
                RaisePropertyChanged("Fax");
            }
        }

        public string Mobiel {
            get { return _mobiel; }
            set {
                _mobiel = value;
                OnPropertyChanged("Mobiel");
                RaisePropertyChanged("Mobiel");
            }
        }

        public string Email {
            get { return _email; }
            set {
                _email = value;
                OnPropertyChanged("Email");
                RaisePropertyChanged("Email");
            }
        }

        public string Functie {
            get { return _functie; }
            set {
                _functie = value;
                OnPropertyChanged("Functie");
                RaisePropertyChanged("Functie");
            }
        }

        public string Afdeling {
            get { return _afdeling; }
            set {
                _afdeling = value;
                OnPropertyChanged("Afdeling");
                RaisePropertyChanged("Afdeling");
            }
        }

        /// <summary>
        /// Stored as given; changing it raises no notification beyond its own and touches no other
        /// contact person.
        /// </summary>
        public bool IsDefault {
            get { return _isDefault; }
            set {
                _isDefault = value;
                OnPropertyChanged("IsDefault");
                RaisePropertyChanged("IsDefault");
            }
        }

        public bool IsVervallen {
            get { return _isVervallen; }
            set {
                _isVervallen = value;
                OnPropertyChanged("IsVervallen");
                RaisePropertyChanged("IsVervallen");
            }
        }

        /// <summary>
        /// A change also notifies PmOnlineCrmContactFullName through OnPropertyChanged, before this
        /// property's own notification.
        /// </summary>
        public Guid? PmOnlineCrmContactId {
            get { return _pmOnlineCrmContactId; }
            set {
                _pmOnlineCrmContactId = value;
                OnPropertyChanged("PmOnlineCrmContactId");
                RaisePropertyChanged("PmOnlineCrmContactId");
            }
        }

        public virtual Relatie Relatie {
            get { return _relatie; }
            set {
                _relatie = value;
                OnPropertyChanged("Relatie");
                RaisePropertyChanged("Relatie");
            }
        }

        public virtual Persoon Persoon {
            get { return _persoon; }
            set {
                _persoon = value;
                OnPropertyChanged("Persoon");
                RaisePropertyChanged("Persoon");
            }
        }

        /// <summary>
        /// Replacing a collection instance raises a notification for the property. Adding or
        /// removing items is reported by the ObservableCollection itself, not by this setter.
        /// </summary>
        public virtual ObservableCollection<ContactpersoonMailcode> ContactpersoonMailcodes {
            get { return _contactpersoonMailcodes; }
            set {
                _contactpersoonMailcodes = value;
                OnPropertyChanged("ContactpersoonMailcodes");
                RaisePropertyChanged("ContactpersoonMailcodes");
            }
        }

        public virtual ObservableCollection<Bericht> Berichten {
            get { return _berichten; }
            set {
                _berichten = value;
                OnPropertyChanged("Berichten");
                RaisePropertyChanged("Berichten");
            }
        }

        /// <summary>
        /// Has the same element type as ContactpersoonFunctiesVertegenwoordigd, but the two are
        /// separate collections; an item in one is not implied to be in the other.
        /// </summary>
        public virtual ObservableCollection<ContactpersoonFunctie> ContactpersoonFuncties {
            get { return _contactpersoonFuncties; }
            set {
                _contactpersoonFuncties = value;
                OnPropertyChanged("ContactpersoonFuncties");
                RaisePropertyChanged("ContactpersoonFuncties");
            }
        }

        public virtual ObservableCollection<KlantRelatieContactpersoon> KlantRelatieContactpersonen {
            get { return _klantRelatieContactpersonen; }
            set {
                _klantRelatieContactpersonen = value;
                OnPropertyChanged("KlantRelatieContactpersonen");
                RaisePropertyChanged("KlantRelatieContactpersonen");
            }
        }

        public virtual ObservableCollection<ContactpersoonFunctie> ContactpersoonFunctiesVertegenwoordigd {
            get { return _contactpersoonFunctiesVertegenwoordigd; }
            set {
                _contactpersoonFunctiesVertegenwoordigd = value;
                OnPropertyChanged("ContactpersoonFunctiesVertegenwoordigd");
                RaisePropertyChanged("ContactpersoonFunctiesVertegenwoordigd");
            }
        }

        /// <summary>
        /// Rules only, matched by property name. None of these fields carries a Required rule, and
        /// StringLength accepts null, so an empty value passes the length limits.
        /// </summary>
        public class Metadata {
            /// <summary>
            /// Phone, direct line, fax and mobile numbers each allow up to 64 characters.
            /// </summary>
            [StringLength(64, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string TelefoonAlgemeen { get; set; }
            
            [StringLength(64, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string TelefoonDirect { get; set; }
            
            /// <summary>
            /// Display sets the field label used in the interface and in validation messages.
            /// </summary>
            [Display(Name = "Faxnummer")]
            [StringLength(64, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Fax { get; set; }
            
            [StringLength(64, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Mobiel { get; set; }
            
            /// <summary>
            /// The e-mail address is checked both by the Email rule and by a 128-character limit,
            /// with a Display label for messages.
            /// </summary>
            [Display(Name = "E-mail")]
            [Email(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Invalid")]
            [StringLength(128, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Email { get; set; }
            
            /// <summary>
            /// Function and department share the 128-character limit used for Email.
            /// </summary>
            [StringLength(128, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Functie { get; set; }
            
            [StringLength(128, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Afdeling { get; set; }
        }
    }
}
