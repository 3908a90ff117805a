/*
 * Holds the data of one incoming post item as properties, each backed by a private field whose
 * setter stores the new value and then calls RaisePropertyChanged with the property name, so
 * listeners bound to the object hear of each assignment. Plain nullable ints such as Voor, Tbv,
 * Van and IngeboektDoor sit beside navigation properties of type Relatie, PersoneelsLid and
 * Document, and setting one does not change the other in this class. Validation rules are not
 * placed on these properties but on the nested Metadata class, which MetadataType links to this
 * class by matching property names. ToString returns a fixed label.
 */
using System;
using System.ComponentModel.DataAnnotations;
using BRANODEX.ModelRegistratie.Resources;

// ReSharper disable CheckNamespace
namespace BRANODEX.ModelRegistratie
// ReSharper restore CheckNamespace
{
    /// <summary>
    /// DataAnnotations-aware validators and views read the attributes from Metadata members whose
    /// names match properties here, so a Metadata member whose name matches no property here
    /// applies its rules to nothing.
    /// </summary>
    [MetadataType(typeof(Metadata))]
    public class InkomendPoststuk : EntityBase, IEntity
    {
        /// <summary>
        /// These fields are written only through the matching setters below, and assigning one
        /// directly skips the change notification.
        /// </summary>
        private int _ID;
        private DateTime? _Datum;
        private int? _Voor;
        private int? _Tbv;
        private string _Omschrijving;
        private bool _Brief;
        private bool _Fax;
        private bool _E_mail;
        private string _Belasting;
        private string _Periode;
        private string _Jaar;
        private bool _NotitieGemaakt;
        private int? _IngeboektDoor;
        private bool _Bestand;
        private int? _Van;
        private bool _Voldaan;
        private Relatie _TenBehoeveVanRelatie;
        private Relatie _KomtVanRelatie;
        private PersoneelsLid _IngeboektDoorMedewerker;
        private PersoneelsLid _VoorMedewerker;
        private Document _Document;

        /// <summary>
        /// Unlike the other properties, this auto-property raises no change notification, so a
        /// bound view does not see a new value until it reads the property again.
        /// </summary>
        public int? VoorlopigPoststuknummer { get; set; }

        /// <summary>
        /// Every setter raises the notification on each assignment, even when the new value equals
        /// the old one. The name passed is a string literal, so renaming a property means changing
        /// the literal too, or listeners receive a name that no longer exists.
        /// </summary>
        public int ID
        {
            get { return _ID; }
            set
            {
                _ID = value;
                RaisePropertyChanged("ID");
            }
        }

        public DateTime? Datum
        {
            get { return _Datum; }
            set
            {
                _Datum = value;
                RaisePropertyChanged("Datum");
            }
        }

        public int? Voor
        {
            get { return _Voor; }
            set
            {
                _Voor = value;
                RaisePropertyChanged("Voor");
            }
        }

        public int? Tbv
        {
            get { return _Tbv; }
            set
            {
                _Tbv = value;
                RaisePropertyChanged("Tbv");
            }
        }

        public string Omschrijving
        {
            get { return _Omschrijving; }
            set
            {
                _Omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }

        public bool Brief
        {
            get { return _Brief; }
            set
            {
                _Brief = value;
                RaisePropertyChanged("Brief");
            }
        }

        public bool Fax
        {
            get { return _Fax; }
            set
            {
                _Fax = value;
                RaisePropertyChanged("Fax");
            }
        }

        public bool E_mail
        {
            get { return _E_mail; }
            set
            {
                _E_mail = value;
                RaisePropertyChanged("E_mail");
            }
        }

        public string Belasting
        {
            get { return _Belasting; }
            set
            {
                _Belasting = value;
                RaisePropertyChanged("Belasting");
            }
        }

        public string Periode
        {
            get { return _Periode; }
            set
            {
                _Periode = value;
                RaisePropertyChanged("Periode");
            }
        }

        public string Jaar
        {
            get { return _Jaar; }
            set
            {
                _Jaar = value;
                RaisePropertyChanged("Jaar");
            }
        }

        public bool NotitieGemaakt
        {
            get { return _NotitieGemaakt; }
            set
            {
                _NotitieGemaakt = value;
                RaisePropertyChanged("NotitieGemaakt");
            }
        }

        public int? IngeboektDoor
        {
            get { return _IngeboektDoor; }
            set
            {
                _IngeboektDoor = value;
                RaisePropertyChanged("IngeboektDoor");
            }
        }

        public bool Bestand
        {
            get { return _Bestand; }
            set
            {
                _Bestand = value;
                RaisePropertyChanged("Bestand");
            }
        }

        public int? Van
        {
            get { return _Van; }
            set
            {
                _Van = value;
                RaisePropertyChanged("Van");
            }
        }

        public bool Voldaan
        {
            get { return _Voldaan; }
            set
            {
                _Voldaan = value;
                RaisePropertyChanged("Voldaan");
            }
        }

        /// <summary>
        /// Virtual so a subclass can override the accessors. The Required rule and the label for
        /// this property are declared in Metadata, not here.
        /// </summary>
        public virtual Relatie TenBehoeveVanRelatie
        {
            get { return _TenBehoeveVanRelatie; }
            set
            {
                _TenBehoeveVanRelatie = value;
                RaisePropertyChanged("TenBehoeveVanRelatie");
            }
        }

        public virtual Relatie KomtVanRelatie
        {
            get { return _KomtVanRelatie; }
            set
            {
                _KomtVanRelatie = value;
                RaisePropertyChanged("KomtVanRelatie");
            }
        }

        public virtual PersoneelsLid IngeboektDoorMedewerker
        {
            get { return _IngeboektDoorMedewerker; }
            set
            {
                _IngeboektDoorMedewerker = value;
                RaisePropertyChanged("IngeboektDoorMedewerker");
            }
        }

        public virtual PersoneelsLid VoorMedewerker
        {
            get { return _VoorMedewerker; }
            set
            {
                _VoorMedewerker = value;
                RaisePropertyChanged("VoorMedewerker");
            }
        }

        public virtual Document Document
        {
            get { return _Document; }
            set
            {
                _Document = value;
                RaisePropertyChanged("Document");
            }
        }

        /// <summary>
        /// Its members are never read or set; only their names and attributes matter. Datum and
        /// three navigation properties are Required, each using the "Required" message from
        /// ValidationMessages, and the Display names are the labels shown in place of the property
        /// names.
        /// </summary>
        private class Metadata
        {
            /// <summary>
            /// The entity allows null here, so a missing date is reported by this Required rule at
            /// validation time rather than being prevented by the type.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public DateTime? Datum { get; set; }

            [Display(Name = "Ten behoeve van")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Relatie TenBehoeveVanRelatie { get; set; }

            [Display(Name = "Afzender")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual Relatie KomtVanRelatie { get; set; }

            [Display(Name = "Ontvanger")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual PersoneelsLid VoorMedewerker { get; set; }

            /// <summary>
            /// Example: an Omschrijving of 900 characters passes and one of 901 fails with the
            /// "StringLength" message. Null passes StringLength, and no Required rule is set, so an
            /// empty description is accepted.
            /// </summary>
            [Display(Name = "Toelichting")]
            [StringLength(900, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }
        }
        /// <summary>
        /// Returns the same text for every instance, whatever its fields hold, so a list that shows
        /// items by ToString cannot tell two posts apart.
        /// </summary>
        public override string ToString()
        {
            return "Post in";
        }
    }
}
