/*
 * Stores one photo as a byte array for a Persoon, along with an ID and a virtual navigation
 * property. Each setter writes its field and then calls RaisePropertyChanged with the property
 * name.
 */
using BRANODEX.EntityFramework;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
  public class PersoonFoto : EntityBase, IEntity
    {
        #region Properties

        private int _id;
        public new int ID
        {
            get { return _id; }
            set { _id = value; RaisePropertyChanged("ID"); }
        }

        /// <summary>
        /// Replacing bytes inside the stored array raises nothing; only assigning a new array does.
        /// </summary>
        private byte[] _foto;
        public byte[] Foto
        {
            get { return _foto; }
            set { _foto = value; RaisePropertyChanged("Foto"); }
        }

        private Persoon _persoon;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Persoon Persoon
        {
            get { return _persoon; }
            set { _persoon = value; RaisePropertyChanged("Persoon"); }
        }

        #endregion
    }
}
