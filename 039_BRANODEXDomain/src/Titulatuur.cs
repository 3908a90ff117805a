/*
 * Defines an entity for a title abbreviation with an optional full name, a flag and two
 * collections of PersoneelslidDetails. Every property set raises a change notification through the
 * inherited RaisePropertyChanged. The validation rules live on the nested Metadata class, which
 * the MetadataType attribute attaches to the entity's properties by matching their names.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity.Spatial;
using BRANODEX.Domain.Resources;
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
    [DisplayName("Titulatuur")]
    [MetadataType(typeof(Metadata))]
    public class Titulatuur : EntityBase, IEntity
    {
        private int _id;
        private bool _isAchtervoegsel;
        private string _afkorting;
        private string _naam;

        private ObservableCollection<PersoneelslidDetails> _personeelsledenAchtervoegsel;
        private ObservableCollection<PersoneelslidDetails> _personeelsledenVoorvoegsel;

        /// <summary>
        /// Falls back to base.ToString() when Afkorting is null, empty or whitespace. A title whose
        /// Afkorting is "  " therefore shows the base text rather than blanks.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(Afkorting))
                return Afkorting;
            return base.ToString();
        }

        /// <summary>
        /// Starts both collections empty, so items can be added to a new entity without null
        /// checks. The setters can still replace them with null later.
        /// </summary>
        public Titulatuur()
        {
            PersoneelsledenAchtervoegsel = new ObservableCollection<PersoneelslidDetails>();
            PersoneelsledenVoorvoegsel = new ObservableCollection<PersoneelslidDetails>();
        }
        /// <summary>
        /// Each setter stores the value and raises the notification even when the value is
        /// unchanged. The string passed must match the property name, so renaming a property means
        /// renaming the string too.
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
            }
        }

        public bool IsAchtervoegsel
        {
            get { return _isAchtervoegsel; }
            set
            {
                _isAchtervoegsel = value;
                RaisePropertyChanged("IsAchtervoegsel");
            }
        }

        public string Afkorting
        {
            get { return _afkorting; }
            set
            {
                _afkorting = value;
                RaisePropertyChanged("Afkorting");
            }
        }

        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                RaisePropertyChanged("Naam");
            }
        }

        /// <summary>
        /// Virtual so that Entity Framework can override the navigation properties, for example in
        /// lazy-loading proxies.
        /// </summary>
        public virtual ObservableCollection<PersoneelslidDetails> PersoneelsledenAchtervoegsel
        {
            get { return _personeelsledenAchtervoegsel; }
            set
            {
                _personeelsledenAchtervoegsel = value;
                RaisePropertyChanged("PersoneelsledenAchtervoegsel");
            }
        }

        public virtual ObservableCollection<PersoneelslidDetails> PersoneelsledenVoorvoegsel
        {
            get { return _personeelsledenVoorvoegsel; }
            set
            {
                _personeelsledenVoorvoegsel = value;
                RaisePropertyChanged("PersoneelsledenVoorvoegsel");
            }
        }
        
        /// <summary>
        /// Only the attributes on this class matter. Its properties must keep the same names as
        /// those on Titulatuur for the rules to apply.
        /// </summary>
        public class Metadata
        {
            /// <summary>
            /// Afkorting is required and may be at most 20 characters long; the messages come from
            /// the Required and StringLength entries of ValidationMessages.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required",
                      ErrorMessageResourceType = typeof(ValidationMessages))]
            [StringLength(20, ErrorMessageResourceName = "StringLength",
                      ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Afkorting { get; set; }
            /// <summary>
            /// Naam is optional but capped at 255 characters.
            /// </summary>
            [StringLength(255, ErrorMessageResourceName = "StringLength",
                          ErrorMessageResourceType = typeof(ValidationMessages))]
            public string Naam { get; set; }
            
        }
    }
     
}
