/*
 * Describes a named object to which authorisations are attached. Its Autorisatie rows sit in a
 * collection that the constructor creates, so the collection is non-null until it is replaced.
 * IsMuterenEnabled is a plain flag and ParentID an optional key. Setters raise a change
 * notification for their own property only.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel;


    /// <summary>
    /// MetadataType points at an empty Metadata class, so no attribute rules are added to this
    /// entity's properties.
    /// </summary>
    [DisplayName("Autorisatieobject")]
    [MetadataType(typeof(Autorisatieobject.Metadata))]
    public class Autorisatieobject : EntityBase, IEntity
    {
        #region Fields
        private int _id;
        private string _naam;
        private string _omschrijving;
        private bool _isMuterenEnabled;
        private int? _parentId;
        private System.Collections.ObjectModel.ObservableCollection<Autorisatie> _autorisaties;
        #endregion

        #region Constructors
        public Autorisatieobject()
        {
            this.Autorisaties = new System.Collections.ObjectModel.ObservableCollection<Autorisatie>();
        }
        #endregion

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

        /// <summary>
        /// Naam.
        /// </summary>
        public string Naam
        {
            get { return _naam; }
            set
            {
                _naam = value;
                this.RaisePropertyChanged("Naam");
            }
        }

        /// <summary>
        /// Omschrijving.
        /// </summary>
        public string Omschrijving
        {
            get { return _omschrijving; }
            set
            {
                _omschrijving = value;
                this.RaisePropertyChanged("Omschrijving");
            }
        }

        /// <summary>
        /// vlag voor het inschakelen van de mutatierechten toggle button 
        /// </summary>
        public bool IsMuterenEnabled
        {
            get { return _isMuterenEnabled; }
            set
            {
                _isMuterenEnabled = value;
                this.RaisePropertyChanged("IsMuterenEnabled");
            }
        }

        /// <summary>
        /// Nullable, so an object may have no parent. Only the key is stored; this class has no
        /// navigation property for it.
        /// </summary>
        public int? ParentID
        {
            get { return _parentId; }
            set
            {
                _parentId = value;
                this.RaisePropertyChanged("ParentID");
            }
        }

        public virtual System.Collections.ObjectModel.ObservableCollection<Autorisatie> Autorisaties
        {
            get { return _autorisaties; }
            set
            {
                _autorisaties = value;
                this.RaisePropertyChanged("Autorisaties");
            }
        } 
        #endregion

        #region Metadata
        public class Metadata
        {
        }
        #endregion

        /// <summary>
        /// Uses Naam as the display text when it is non-blank, otherwise the base text.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(this.Naam))
            {
                return this.Naam;
            }
            return base.ToString();
        }
    }
}
