/*
 * Holds the VAT settings of one article for one VAT type: a required BtwType, an optional BtwCode,
 * and revenue accounts for one-off, periodic and all-in amounts, each kept as a string ID next to
 * its navigation property. Three further properties, InheritedBtwCode, InheritedOmzetrekening and
 * AfwijkendeInheritedOmzetrekening, have no ID counterpart and are never set by the class itself,
 * so their values come from whoever assigns them. Every setter stores its value and reports the
 * name through RaisePropertyChanged, and the nested Metadata class declares the validation rules.
 */
namespace BRANODEX.Facturatie.Domain
{
    using System;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Facturatie.Domain.DataAnnotations;
    using BRANODEX.Facturatie.Domain.Resources;

    [DisplayName("Artikel BTW")]
    [MetadataType(typeof(AbonnementsartikelBtwType.Metadata))]
    public class AbonnementsartikelBtwType : EntityBase, IEntity, IBtwTypeBtwCode
    {
        private int _id;
        private int _artikelId;
        private int _btwTypeId;
        /// <summary>
        /// Nullable because the VAT code is optional; see the RequiredIf rule in Metadata.
        /// </summary>
        private int? _btwCodeId;
        /// <summary>
        /// Revenue account keys are strings, unlike the integer keys of the article, type and code.
        /// </summary>
        private string _omzetrekeningEenmaligId;
        private string _omzetrekeningPeriodiekId;
        private string _omzetrekeningAllInId;
        private Abonnementsartikel _artikel;
        private BtwCode _btwCode;
        private BtwType _btwType;
        private Omzetrekening _omzetrekeningAllIn;
        private Omzetrekening _omzetrekeningEenmalig;
        private Omzetrekening _omzetrekeningPeriodiek;
        /// <summary>
        /// These values have no foreign key of their own; only the matching public properties read
        /// or write them.
        /// </summary>
        private BtwCode inheritedBtwCode;
        private Omzetrekening inheritedOmzetrekening;
        private Omzetrekening afwijkendeInheritedOmzetrekening;

        public AbonnementsartikelBtwType()
        {
        }

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public int ArtikelID
        {
            get { return _artikelId; }
            set
            {
                _artikelId = value;
                RaisePropertyChanged("ArtikelID");
            }
        }

        public int BtwTypeID
        {
            get { return _btwTypeId; }
            set
            {
                _btwTypeId = value;
                RaisePropertyChanged("BtwTypeID");
            }
        }

        public int? BtwCodeID
        {
            get { return _btwCodeId; }
            set
            {
                _btwCodeId = value;
                RaisePropertyChanged("BtwCodeID");
            }
        }

        public string OmzetrekeningEenmaligID
        {
            get { return _omzetrekeningEenmaligId; }
            set
            {
                _omzetrekeningEenmaligId = value;
                RaisePropertyChanged("OmzetrekeningEenmaligID");
            }
        }

        public string OmzetrekeningPeriodiekID
        {
            get { return _omzetrekeningPeriodiekId; }
            set
            {
                _omzetrekeningPeriodiekId = value;
                RaisePropertyChanged("OmzetrekeningPeriodiekID");
            }
        }

        public string OmzetrekeningAllInID
        {
            get { return _omzetrekeningAllInId; }
            set
            {
                _omzetrekeningAllInId = value;
                RaisePropertyChanged("OmzetrekeningAllInID");
            }
        }

        public virtual Abonnementsartikel Artikel
        {
            get { return _artikel; }
            set
            {
                _artikel = value;
                RaisePropertyChanged("Artikel");
            }
        }

        public virtual BtwCode BtwCode
        {
            get { return _btwCode; }
            set
            {
                _btwCode = value;
                RaisePropertyChanged("BtwCode");
            }
        }

        public virtual BtwType BtwType
        {
            get { return _btwType; }
            set
            {
                _btwType = value;
                RaisePropertyChanged("BtwType");
            }
        }

        public virtual Omzetrekening OmzetrekeningAllIn
        {
            get { return _omzetrekeningAllIn; }
            set
            {
                _omzetrekeningAllIn = value;
                RaisePropertyChanged("OmzetrekeningAllIn");
            }
        }

        public virtual Omzetrekening OmzetrekeningEenmalig
        {
            get { return _omzetrekeningEenmalig; }
            set
            {
                _omzetrekeningEenmalig = value;
                RaisePropertyChanged("OmzetrekeningEenmalig");
            }
        }

        public virtual Omzetrekening OmzetrekeningPeriodiek
        {
            get { return _omzetrekeningPeriodiek; }
            set
            {
                _omzetrekeningPeriodiek = value;
                RaisePropertyChanged("OmzetrekeningPeriodiek");
            }
        }

        /// <summary>
        /// Setting it changes nothing else in this class, and it is not tied to BtwCodeID or
        /// BtwCode.
        /// </summary>
        public BtwCode InheritedBtwCode
        {
            get { return this.inheritedBtwCode; }
            set
            {
                this.inheritedBtwCode = value;
                RaisePropertyChanged("InheritedBtwCode");
            }
        }

        public Omzetrekening InheritedOmzetrekening
        {
            get { return this.inheritedOmzetrekening; }
            set
            {
                this.inheritedOmzetrekening = value;
                RaisePropertyChanged("InheritedOmzetrekening");
            }
        }

        public Omzetrekening AfwijkendeInheritedOmzetrekening
        {
            get { return this.afwijkendeInheritedOmzetrekening; }
            set
            {
                this.afwijkendeInheritedOmzetrekening = value;
                RaisePropertyChanged("AfwijkendeInheritedOmzetrekening");
            }
        }

        #region Classes

        /// <summary>
        /// Rules are applied through the MetadataType attribute. BtwType, shown as Klant BTW-type,
        /// must be set. BtwCode, shown as BTW-tarief, is required only when IsSelected equals true
        /// under RequiredIf, and it is also checked by BtwTypeBtwCode with the Invalid message.
        /// </summary>
        public class Metadata
        {
            [Display(Name = "Klant BTW-type")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual BtwType BtwType { get; set; }

            [Display(Name = "BTW-tarief")]
            [RequiredIf("IsSelected", RequiredIfAttribute.Comparison.IsEqualTo, true)]
            [BtwTypeBtwCode(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Invalid")]
            public virtual BtwCode BtwCode { get; set; }
        }

        #endregion
    }
}
