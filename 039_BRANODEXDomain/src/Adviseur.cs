/*
 * Represents an adviser linked to a Relatie, holding a Relatienummer, an Activiteit text and an
 * IsVervallen flag. Each setter stores its field and raises a notification for that property only,
 * since nothing here is derived from other fields.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;
    using System.ComponentModel;
    using System.ComponentModel.DataAnnotations;
    using BRANODEX.Domain.Resources;

    [DisplayName("Adviseur")]
    [MetadataType(typeof(Adviseur.Metadata))]
    public class Adviseur : EntityBase, IEntity
    {
        #region Fields

        private int _id;
        private string _relatienummer;
        private string _activiteit;
        private bool _isVervallen;
        private Relatie _relatie;
        #endregion Fields

        #region Constructors

        public Adviseur()
        {
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Primaire sleutel
        /// </summary>
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.RaisePropertyChanged("ID");
            }
        }

        public string Relatienummer
        {
            get { return _relatienummer; }
            set
            {
                _relatienummer = value;
                this.RaisePropertyChanged("Relatienummer");
            }
        }

        public string Activiteit
        {
            get { return _activiteit; }
            set
            {
                _activiteit = value;
                this.RaisePropertyChanged("Activiteit");
            }
        }

        public bool IsVervallen
        {
            get { return _isVervallen; }
            set
            {
                _isVervallen = value;
                this.RaisePropertyChanged("IsVervallen");
            }
        }

        /// <summary>
        /// Only the navigation is held; this class has no separate foreign-key property for
        /// Relatie.
        /// </summary>
        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set
            {
                _relatie = value;
                this.RaisePropertyChanged("Relatie");
            }
        }
        #endregion Properties

        #region Metadata

        /// <summary>
        /// Its only rule caps Relatienummer at 8 characters; the other properties carry no
        /// validation attributes.
        /// </summary>
        public class Metadata
        {
            [StringLength(8, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Relatienummer { get; set; }
        }

        #endregion Metadata

        #region Methods
        /// <summary>
        /// Shows the linked Relatie's Naam when the navigation is loaded and the name is non-blank;
        /// otherwise it uses the base text.
        /// </summary>
        public override string ToString()
        {
            if (this.Relatie != null && !string.IsNullOrWhiteSpace(this.Relatie.Naam))
            {
                return this.Relatie.Naam;
            }
            return base.ToString();
        }
        #endregion
    }
}
