/*
 * Links one RelatieContactpersoon to one Mailcode, holding each as an int key and as an object
 * reference. Setters store the value and then call the base-class RaisePropertyChanged. There is
 * no MetadataType attribute, so no annotation-based rules are attached.
 */
namespace BRANODEX.Domain
{
    /// <summary>
    /// Mailcode waaronder dit contactpersoon-object in de database staat
    /// </summary>
    public class ContactpersoonMailcode : EntityBase, IEntity
    {
        /// <summary>
        /// Sets nothing, so both keys start at 0 and both references start as null.
        /// </summary>
        public ContactpersoonMailcode() { }

        #region Properties

        private int _id;
        public int ID
        {
            get { return _id; }
            set
            {
                _id = value;
                this.RaisePropertyChanged("ID");
            }
        }
        private int _relatieContactpersoonId;
        public int RelatieContactpersoonID
        {
            get { return _relatieContactpersoonId; }
            set
            {
                _relatieContactpersoonId = value;
                this.RaisePropertyChanged("RelatieContactpersoonID");
            }
        }
        private int _mailcodeId;
        public int MailcodeID
        {
            get { return _mailcodeId; }
            set
            {
                _mailcodeId = value;
                this.RaisePropertyChanged("MailcodeID");
            }
        }
        private Mailcode _mailcode;
        /// <summary>
        /// The reference and MailcodeID are set separately; neither setter updates the other, and
        /// the same goes for RelatieContactpersoon.
        /// </summary>
        public virtual Mailcode Mailcode { get { return _mailcode; } set { _mailcode = value; this.RaisePropertyChanged("Mailcode"); } }

        private RelatieContactpersoon _relatieContactpersoon;
        public virtual RelatieContactpersoon RelatieContactpersoon { get { return _relatieContactpersoon; } set { _relatieContactpersoon = value; this.RaisePropertyChanged("RelatieContactpersoon"); } }

        #endregion Properties
    }
}
