/*
 * Represents an AantekeningType with an ID, a Naam and the Aantekening items of that type, kept in
 * an ObservableCollection that the constructor creates empty. Setters store their value and notify
 * through the inherited RaisePropertyChanged. Metadata limits Naam to 255 characters.
 */
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Aantekeningtype")]
    [MetadataType(typeof(Metadata))]
    public class AantekeningType : EntityBase, IEntity
    {
        #region Fields

        private int _id;
        private string _naam;

        private ObservableCollection<Aantekening> _aantekeningen;

        #endregion Fields

        #region Constructors

        public AantekeningType()
        {
            Aantekeningen = new ObservableCollection<Aantekening>();
        }

        #endregion Constructors

        #region Properties

        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                RaisePropertyChanged("ID");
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
        /// Nothing in this class keeps this collection in step with Aantekening.Type or
        /// Aantekening.TypeID, so callers must add and remove items themselves.
        /// </summary>
        public virtual ObservableCollection<Aantekening> Aantekeningen
        {
            get { return _aantekeningen; }
            set
            {
                _aantekeningen = value;
                RaisePropertyChanged("Aantekeningen");
            }
        }
        #endregion Properties
        public class Metadata
        {
            [StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Naam { get; set; }
        }
        /// <summary>
        /// Shows Naam, or falls back to the base string when Naam is null, empty or only
        /// whitespace.
        /// </summary>
        public override string ToString()
        {
            return string.IsNullOrWhiteSpace(Naam) ? base.ToString() : Naam;
        }
    }
}
