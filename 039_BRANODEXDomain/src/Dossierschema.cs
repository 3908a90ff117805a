/*
 * Represents a named dossier schema that owns a collection of Relatie objects, with each property
 * assignment announced through RaisePropertyChanged. The nested Metadata class, attached by
 * MetadataType, supplies the validation rules for Naam.
 */
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;
using System.Collections.ObjectModel;

namespace BRANODEX.Domain
{
    [DisplayName("Dossierschema")]
    [MetadataType(typeof(Dossierschema.Metadata))]
    public class Dossierschema : EntityBase, IEntity
    {
        public Dossierschema()
        {
            // A new schema starts with an empty Relaties collection, so relations can be added
            // right away.
            this.Relaties = new ObservableCollection<Relatie>();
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

        private ObservableCollection<Relatie> _relaties;
        public virtual ObservableCollection<Relatie> Relaties
        {
            get { return _relaties; }
            set
            {
                _relaties = value;
                RaisePropertyChanged("Relaties");
            }
        }

        #endregion

        #region Overrides
        public override string ToString()
        {
            // The display text is the name when it has visible characters; a name of null, "" or
            // only spaces uses the base implementation instead.
            if (!string.IsNullOrWhiteSpace(this.Naam))
                return this.Naam;

            return base.ToString();
        }
        #endregion

        public class Metadata
        {
            /// <summary>
            /// Naam is required and limited to 100 characters.
            /// </summary>
            [Required(ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "Required")]
            [StringLength(100, ErrorMessageResourceType = typeof(ValidationMessages), ErrorMessageResourceName = "StringLength")]
            public string Naam { get; set; }
        }
    }
}
