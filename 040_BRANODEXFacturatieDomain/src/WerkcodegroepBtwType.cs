/*
 * An entity linking a Werkcodegroep to a BtwType with an optional BtwCode and an Omzetrekening,
 * exposed both as key values and as virtual navigation properties. Three more properties,
 * InheritedBtwCode, InheritedOmzetrekening and AfwijkendeInheritedOmzetrekening, have no key field
 * beside them, and nothing in this class assigns them. Validation rules come from the Metadata
 * class: the BTW type is always required, the BTW code only under a condition.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.EF.LooselyCoupled;
using BRANODEX.Facturatie.Domain.DataAnnotations;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain
{
    [DisplayName("Werkcodegroep BTW")]
    [MetadataType(typeof(Metadata))]
    public class WerkcodegroepBtwType : EntityBase, IBtwTypeBtwCode, BRANODEX.EF.LooselyCoupled.IEntity
    {
        /// <summary>
        /// No setter in this class compares against the old value, so assigning the same object
        /// again still calls RaisePropertyChanged.
        /// </summary>
        private BtwCode inheritedBtwCode;
        private Omzetrekening inheritedOmzetrekening, afwijkendeInheritedOmzetrekening;

        private int id;
        private int werkcodegroepId;
        private int btwTypeId;
        /// <summary>
        /// Nullable, so a row can exist without a BTW code, while BtwTypeID is a plain int and
        /// always has a value.
        /// </summary>
        private int? btwCodeId;
        private string omzetrekeningId;
        private BtwCode btwCode;
        private BtwType btwType;
        private Omzetrekening omzetrekening;
        private Werkcodegroep werkcodegroep;

        public BtwCode InheritedBtwCode { get { return this.inheritedBtwCode; } set { this.inheritedBtwCode = value; this.RaisePropertyChanged("InheritedBtwCode"); } }

        public Omzetrekening InheritedOmzetrekening { get { return this.inheritedOmzetrekening; } set { this.inheritedOmzetrekening = value; this.RaisePropertyChanged("InheritedOmzetrekening"); } }

        public Omzetrekening AfwijkendeInheritedOmzetrekening { get { return this.afwijkendeInheritedOmzetrekening; } set { this.afwijkendeInheritedOmzetrekening = value; this.RaisePropertyChanged("AfwijkendeInheritedOmzetrekening"); } }

        public int ID { get { return this.id; } set { this.id = value; this.RaisePropertyChanged("ID"); } }

        public int WerkcodegroepID { get { return this.werkcodegroepId; } set { this.werkcodegroepId = value; this.RaisePropertyChanged("WerkcodegroepID"); } }

        public int BtwTypeID { get { return this.btwTypeId; } set { this.btwTypeId = value; this.RaisePropertyChanged("BtwTypeID"); } }

        public int? BtwCodeID { get { return this.btwCodeId; } set { this.btwCodeId = value; this.RaisePropertyChanged("BtwCodeID"); } }

        public string OmzetrekeningID { get { return this.omzetrekeningId; } set { this.omzetrekeningId = value; this.RaisePropertyChanged("OmzetrekeningID"); } }

        public virtual BtwCode BtwCode { get { return this.btwCode; } set { this.btwCode = value; this.RaisePropertyChanged("BtwCode"); } }

        public virtual BtwType BtwType { get { return this.btwType; } set { this.btwType = value; this.RaisePropertyChanged("BtwType"); } }

        public virtual Omzetrekening Omzetrekening { get { return this.omzetrekening; } set { this.omzetrekening = value; this.RaisePropertyChanged("Omzetrekening"); } }

        public virtual Werkcodegroep Werkcodegroep { get { return this.werkcodegroep; } set { this.werkcodegroep = value; this.RaisePropertyChanged("Werkcodegroep"); } }

        public class Metadata
        {
            /// <summary>
            /// Labelled "Klant BTW-type"; when it is missing, the "Required" message from
            /// ValidationMessages applies.
            /// </summary>
            [Display(Name = "Klant BTW-type")]
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            public virtual BtwType BtwType { get; set; }

            /// <summary>
            /// Labelled "BTW-tarief" and required only when the value named IsSelected compares
            /// equal to true, per RequiredIf; the BtwTypeBtwCode check reports the "Invalid"
            /// message from ValidationMessages.
            /// </summary>
            [Display(Name = "BTW-tarief")]
            [RequiredIf("IsSelected", RequiredIfAttribute.Comparison.IsEqualTo, true)]
            [BtwTypeBtwCode(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Invalid")]
            public virtual BtwCode BtwCode { get; set; }
        }
    }
}
