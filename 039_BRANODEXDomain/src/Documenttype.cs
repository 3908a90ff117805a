/*
 * Describes a document type with a name, a description, an IsPersoonstype flag and the
 * Persoonsdocument items that belong to it. Each setter stores its value and then raises a change
 * notification named after the property, so listeners refresh after any assignment. Validation
 * rules live in the nested Metadata class, linked by MetadataType and matched to the entity's
 * properties by name.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;

namespace BRANODEX.Domain
{
    [DisplayName("Documenttype")]
    [MetadataType(typeof(Documenttype.Metadata))]
    public class Documenttype : EntityBase, IEntity
    {
        public Documenttype()
        {
            // Starting with an empty collection lets callers add documents to a new instance
            // without a null check; the setter can still replace it with any collection, including
            // null.
            this.Documenten = new ObservableCollection<Persoonsdocument>();
        }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        private string _naam;
        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        private string _omschrijving;
        public string Omschrijving
        {
            get { return _omschrijving; }
            set
            {
                _omschrijving = value;
                RaisePropertyChanged("Omschrijving");
            }
        }

        private bool _isPersoonstype;
        public bool IsPersoonstype
        {
            get { return _isPersoonstype; }
            set
            {
                _isPersoonstype = value;
                RaisePropertyChanged("IsPersoonstype");
            }
        }

        private ObservableCollection<Persoonsdocument> _documenten;
        public virtual ObservableCollection<Persoonsdocument> Documenten
        {
            get { return _documenten; }
            // Replacing the collection raises Documenten, but items added to the new collection
            // afterwards are reported only through the collection's own change events.
            set
            {
                _documenten = value;
                RaisePropertyChanged("Documenten");
            }
        }

        #endregion

        #region Overrides
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.Naam))
                return this.Naam;

            return base.ToString();
        }
        #endregion

        public class Metadata
        {
            /// <summary>
            /// Names may be up to 255 characters here, longer than the keyword limit of 60.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(255, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }

            [StringLength(1024, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }
        }
    }
}
