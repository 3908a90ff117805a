/*
 * Describes a mail code with a short name, an optional description and the collection of
 * ContactpersoonMailcode links that refer to it. Setters store the value and raise a change
 * notification named after the property, and the nested Metadata class supplies the length and
 * required rules through MetadataType.
 */
namespace BRANODEX.Domain
{
    using System.Collections.ObjectModel;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;

    [DisplayName("Mailcode")]
    [MetadataType(typeof(Metadata))]
    public class Mailcode : EntityBase, IEntity
    {
        #region Private Fields
        private string _naam;
        private string _omschrijving;
        private int _id;
        private ObservableCollection<ContactpersoonMailcode> _contactpersoonMailcodes;
        #endregion

        #region Constructors
        /// <summary>
        /// Creates an empty collection through the property setter, so a new instance already has a
        /// collection to add links to and raises one notification for it.
        /// </summary>
        public Mailcode()
        {
            this.ContactpersoonMailcodes = new ObservableCollection<ContactpersoonMailcode>();
        }
        #endregion

        #region Public Properties
        public string Naam
        {
            get { return this._naam; }
            set
            {
                this._naam = value;
                this.RaisePropertyChanged("Naam");
            }
        }

        public string Omschrijving
        {
            get { return this._omschrijving; }
            set
            {
                this._omschrijving = value;
                this.RaisePropertyChanged("Omschrijving");
            }
        }

        public int ID
        {
            get { return this._id; }
            set
            {
                this._id = value;
                this.RaisePropertyChanged("ID");
            }
        }

        public virtual ObservableCollection<ContactpersoonMailcode> ContactpersoonMailcodes
        {
            get { return this._contactpersoonMailcodes; }
            set
            {
                this._contactpersoonMailcodes = value;
                this.RaisePropertyChanged("ContactpersoonMailcodes");
            }
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Returns Naam when it has visible text; a null, empty or whitespace-only Naam falls back
        /// to the base type's ToString.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.Naam))
            {
                return this.Naam;
            }

            return base.ToString();
        }
        #endregion

        public class Metadata
        {
            /// <summary>
            /// Naam must be present and at most 10 characters, so a name like "NIEUWSBRIEF" (11
            /// characters) fails; Omschrijving is optional but capped at 100.
            /// </summary>
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
            [StringLength(10, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
            public string Naam { get; set; }

            [StringLength(100, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
            public string Omschrijving { get; set; }
        }
    }
}
