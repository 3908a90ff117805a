/*
 * Holds a keyword with a name and an optional description. Each setter stores its value and then
 * calls RaisePropertyChanged with the property's name, so listeners see every assignment.
 * Validation limits are declared on the nested Metadata class, which MetadataType attaches by
 * matching its property names to the entity's.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    [DisplayName("Trefwoord")]
    [MetadataType(typeof(DocTrefwoord.Metadata))]
    public class DocTrefwoord : EntityBase, IEntity
    {
        public DocTrefwoord()
        {
        }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            // The notification is raised on every assignment, including one that stores the value
            // already held.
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

        #endregion

        #region Overrides
        public override string ToString()
        {
            // A null, empty or whitespace-only name, such as "  ", falls through to the base
            // implementation.
            if (!string.IsNullOrWhiteSpace(this.Naam))
                return this.Naam;

            return base.ToString();
        }
        #endregion

        public class Metadata
        {
            /// <summary>
            /// Naam is mandatory and at most 60 characters; error texts come from the Required and
            /// StringLength entries in ValidationMessages.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(60, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }

            [StringLength(1024, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Omschrijving { get; set; }
        }
    }
}
