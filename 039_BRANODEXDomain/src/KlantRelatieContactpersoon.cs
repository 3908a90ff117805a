/*
 * Links one KlantRelatie to one RelatieContactpersoon, keeping both integer keys and both
 * navigation objects. Each setter stores its value and then calls RaisePropertyChanged with the
 * property's name, with no equality check, so assigning the same value still notifies. Keys and
 * navigation objects are independent: changing KlantRelatieID does not touch KlantRelatie, and the
 * same holds for the contact side.
 */
namespace BRANODEX.Domain
{
    using BRANODEX.EntityFramework;

    public partial class KlantRelatieContactpersoon : EntityBase
    {
        private int _id;
        private int _klantRelatieId;
        private int _relatieContactpersoonId;
        private KlantRelatie _klantRelatie;
        private RelatieContactpersoon _relatieContactpersoon;

        #region Primitive Properties
    
        public int ID
        {
            get { return _id; }
            set { _id = value; RaisePropertyChanged("ID"); }
        }
    
        public int KlantRelatieID
        {
            get { return _klantRelatieId; }
            set { _klantRelatieId = value; RaisePropertyChanged("KlantRelatieID"); }
        }
    
        public int RelatieContactpersoonID
        {
            get { return _relatieContactpersoonId; }
            set { _relatieContactpersoonId = value; RaisePropertyChanged("RelatieContactpersoonID"); }
        }

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// Virtual, so a derived type can override these navigation properties.
        /// </summary>
        public virtual KlantRelatie KlantRelatie
        {
            get { return _klantRelatie; }
            set { _klantRelatie = value; RaisePropertyChanged("KlantRelatie");}
        }
    
        public virtual RelatieContactpersoon RelatieContactpersoon
        {
            get { return _relatieContactpersoon; }
            set { _relatieContactpersoon = value; RaisePropertyChanged("RelatieContactpersoon");}
        }

        #endregion
    }
}
