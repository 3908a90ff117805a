/*
 * Represents an Aantekening tied to a Relatie, holding text, an optional Reactie, a handled flag
 * and two dates. It can also link to the Personeelslid who created it, the one who answered it,
 * and an AantekeningType. Each foreign-key ID is stored next to its navigation property, and
 * setting one does not change the other in this class. Every setter stores its value and raises a
 * notification through the inherited RaisePropertyChanged. Metadata marks Jaar and Inhoud as
 * required and limits Categorie and Soort to 50 characters.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
    [DisplayName("Aantekening")]
    [MetadataType(typeof(Metadata))]
    public class Aantekening : EntityBase, IEntity
    {
        #region Fields

        /// <summary>
        /// With no constructor, all fields start at their defaults: ID and RelatieID are 0,
        /// IsAfgehandeld is false, and every nullable, string and reference field is null.
        /// </summary>
        private int _id;
        /// <summary>
        /// RelatieID is a non-nullable int, so it reads 0 until set. The creator, responder and
        /// type IDs are nullable and can stay empty.
        /// </summary>
        private int _relatieId;
        private string _categorie;
        private string _jaar;
        private DateTime? _aanmaakDatum;
        private DateTime? _reactieDatum;
        private string _inhoud;
        private string _reactie;
        private bool _isAfgehandeld;
        private int? _aangemaaktDoorId;
        private int? _gereageerdDoorId;
        private string _soort;
        private int? _gekoppeldeInstructieId;
        private int? _typeId;

        private Relatie _relatie;
        private Personeelslid _aangemaaktDoor;
        private Personeelslid _gereageerdDoor;
        private AantekeningType _type;

        #endregion Fields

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

        public int RelatieID
        {
            get { return _relatieId; }
            set
            {
                _relatieId = value;
                RaisePropertyChanged("RelatieID");
            }
        }

        public string Categorie
        {
            get { return _categorie; }
            set
            {
                _categorie = value;
                RaisePropertyChanged("Categorie");
            }
        }

        /// <summary>
        /// Jaar is kept as a string, not a number, so any text passes here. Metadata only requires
        /// it to be non-empty.
        /// </summary>
        public string Jaar
        {
            get { return _jaar; }
            set
            {
                _jaar = value;
                RaisePropertyChanged("Jaar");
            }
        }

        public DateTime? AanmaakDatum
        {
            get { return _aanmaakDatum; }
            set
            {
                _aanmaakDatum = value;
                RaisePropertyChanged("AanmaakDatum");
            }
        }

        public DateTime? ReactieDatum
        {
            get { return _reactieDatum; }
            set
            {
                _reactieDatum = value;
                RaisePropertyChanged("ReactieDatum");
            }
        }

        public string Inhoud
        {
            get { return _inhoud; }
            set
            {
                _inhoud = value;
                RaisePropertyChanged("Inhoud");
            }
        }

        public string Reactie
        {
            get { return _reactie; }
            set
            {
                _reactie = value;
                RaisePropertyChanged("Reactie");
            }
        }

        /// <summary>
        /// IsAfgehandeld is a plain bool that is not derived from Reactie or ReactieDatum, so
        /// callers must update it themselves.
        /// </summary>
        public bool IsAfgehandeld
        {
            get { return _isAfgehandeld; }
            set
            {
                _isAfgehandeld = value;
                RaisePropertyChanged("IsAfgehandeld");
            }
        }

        public int? AangemaaktDoorID
        {
            get { return _aangemaaktDoorId; }
            set
            {
                _aangemaaktDoorId = value;
                RaisePropertyChanged("AangemaaktDoorID");
            }
        }

        public int? GereageerdDoorID
        {
            get { return _gereageerdDoorId; }
            set
            {
                _gereageerdDoorId = value;
                RaisePropertyChanged("GereageerdDoorID");
            }
        }

        public string Soort
        {
            get { return _soort; }
            set
            {
                _soort = value;
                RaisePropertyChanged("Soort");
            }
        }

        public int? GekoppeldeInstructieID
        {
            get { return _gekoppeldeInstructieId; }
            set
            {
                _gekoppeldeInstructieId = value;
                RaisePropertyChanged("GekoppeldeInstructieID");
            }
        }

        public int? TypeID
        {
            get { return _typeId; }
            set
            {
                _typeId = value;
                RaisePropertyChanged("TypeID");
            }
        }

        /// <summary>
        /// The navigation properties are virtual so a subclass can override them. Assigning one
        /// does not update RelatieID, AangemaaktDoorID, GereageerdDoorID or TypeID, and the reverse
        /// is also true.
        /// </summary>
        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set
            {
                _relatie = value;
                RaisePropertyChanged("Relatie");
            }
        }

        public virtual Personeelslid AangemaaktDoor
        {
            get { return _aangemaaktDoor; }
            set
            {
                _aangemaaktDoor = value;
                RaisePropertyChanged("AangemaaktDoor");
            }
        }

        public virtual Personeelslid GereageerdDoor
        {
            get { return _gereageerdDoor; }
            set
            {
                _gereageerdDoor = value;
                RaisePropertyChanged("GereageerdDoor");
            }
        }

        public virtual AantekeningType Type
        {
            get { return _type; }
            set
            {
                _type = value;
                RaisePropertyChanged("Type");
            }
        }

        #endregion Properties
        public class Metadata
        {
            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Categorie { get; set; }

            /// <summary>
            /// Jaar is displayed under the label Boekjaar, and a null or empty value is rejected
            /// with the Required resource message.
            /// </summary>
            [Display(Name = "Boekjaar")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Jaar { get; set; }

            /// <summary>
            /// Inhoud is displayed under the label Aantekening and must not be null or empty.
            /// </summary>
            [Display(Name = "Aantekening")]
            [Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Inhoud { get; set; }
            /// <summary>
            /// Soort shares the 50-character limit and the StringLength message with Categorie.
            /// </summary>
            [StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Resources.ValidationMessages))]
            public string Soort { get; set; }
        }
    }
}
