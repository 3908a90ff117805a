/*
 * Links one Rol to one Autorisatieobject and records in HeeftMutatierechten whether that pairing
 * grants mutation rights. Each setter stores its value and raises a change notification for that
 * property only.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;
    using System;


    public class Autorisatie : EntityBase, IEntity
    {
        #region Fields
        private int _id;
        private int _rolId;
        private int _objectId;
        private bool _heeftMutatierechten;
        private Autorisatieobject _object;
        private Rol _rol;
        #endregion

        #region Constructors
        public Autorisatie()
        {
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
        /// Foreign key naar Rol
        /// </summary>
        public int RolID
        {
            // Non-nullable, so every row refers to a Rol. The key and the Rol navigation are
            // separate fields, and neither setter updates the other.
            get { return _rolId; }
            set
            {
                _rolId = value;
                this.RaisePropertyChanged("RolID");
            }
        }

        /// <summary>
        /// Foreign key naar Autorisatieobject
        /// </summary>
        public int ObjectID
        {
            get { return _objectId; }
            set
            {
                _objectId = value;
                this.RaisePropertyChanged("ObjectID");
            }
        }

        public bool HeeftMutatierechten
        {
            get { return _heeftMutatierechten; }
            set
            {
                _heeftMutatierechten = value;
                this.RaisePropertyChanged("HeeftMutatierechten");
            }
        }

        /// <summary>
        /// Named Object but typed Autorisatieobject; ObjectID is its matching key, and it is
        /// likewise not kept in step by this class.
        /// </summary>
        public virtual Autorisatieobject Object
        {
            get { return _object; }
            set
            {
                _object = value;
                this.RaisePropertyChanged("Object");
            }
        }

        public virtual Rol Rol
        {
            get { return _rol; }
            set
            {
                _rol = value;
                this.RaisePropertyChanged("Rol");
            }
        } 
        #endregion
    }
}
