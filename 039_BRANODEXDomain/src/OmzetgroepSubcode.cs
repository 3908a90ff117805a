using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A subcode that belongs to a turnover group.
    /// </summary>
    [DisplayName("OmzetgroepSubcode")]
    [MetadataType(typeof(Metadata))]
    public class OmzetgroepSubcode : EntityBase, IEntity
    {
        private int _iD;
        private int _omzetgroepID;
        private string _subcode;
        private Omzetgroep _omzetgroep;
        private short _groepID;
        private string _omzetSubcode;
        private string _kostprijsSubcode;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int OmzetgroepID
        {
            get { return _omzetgroepID; }
            set { _omzetgroepID = value; RaisePropertyChanged("OmzetgroepID"); }
        }

        public string Subcode
        {
            get { return _subcode; }
            set { _subcode = value; RaisePropertyChanged("Subcode"); }
        }

        public virtual Omzetgroep Omzetgroep
        {
            get { return _omzetgroep; }
            set { _omzetgroep = value; RaisePropertyChanged("Omzetgroep"); }
        }

        public short GroepID
        {
            get { return _groepID; }
            set { _groepID = value; RaisePropertyChanged("GroepID"); }
        }

        public string OmzetSubcode
        {
            get { return _omzetSubcode; }
            set { _omzetSubcode = value; RaisePropertyChanged("OmzetSubcode"); }
        }

        public string KostprijsSubcode
        {
            get { return _kostprijsSubcode; }
            set { _kostprijsSubcode = value; RaisePropertyChanged("KostprijsSubcode"); }
        }

        public class Metadata
        {
        }
    }
}
