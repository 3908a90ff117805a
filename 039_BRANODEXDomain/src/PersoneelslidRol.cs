/*
 * Links one Personeelslid to one Rol. PersoonID and RolID hold the numbers, and two virtual
 * navigation properties hold the objects. Each setter writes its field and then calls
 * RaisePropertyChanged with the property name.
 */
using BRANODEX.EntityFramework;
using System;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
  public class PersoneelslidRol : EntityBase, IEntity
    {
        #region Properties

        private Int32 _id;
        public new Int32 ID
        {
            get { return _id; }
            set { _id = value; RaisePropertyChanged("ID"); }
        }

        /// <summary>
        /// Non-nullable, so it reads 0 until set. This setter does not update the Personeelslid
        /// reference, and the Personeelslid setter does not update this number.
        /// </summary>
        private Int32 _persoonId;
        public Int32 PersoonID
        {
            get { return _persoonId; }
            set { _persoonId = value; RaisePropertyChanged("PersoonID"); }
        }

        private Int32 _rolId;
        public Int32 RolID
        {
            get { return _rolId; }
            set { _rolId = value; RaisePropertyChanged("RolID"); }
        }

        private Personeelslid _personeelslid;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Personeelslid Personeelslid
        {
            get { return _personeelslid; }
            set { _personeelslid = value; RaisePropertyChanged("Personeelslid"); }
        }

        private Rol _rol;
        /// <summary>
        /// This property represents the navigation property for the EntityFramework model.
        /// </summary>
        public virtual Rol Rol
        {
            get { return _rol; }
            set { _rol = value; RaisePropertyChanged("Rol"); }
        }

        #endregion
    }
}
