using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// The subcode of a report specification line.
    /// </summary>
    [DisplayName("PmReportSpecificatieSubcode")]
    [MetadataType(typeof(Metadata))]
    public class PmReportSpecificatieSubcode : EntityBase, IEntity
    {
        private int _iD;
        private string _subcode;
        private int _tenBehoeveVanID;
        private short _subID;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Subcode
        {
            get { return _subcode; }
            set { _subcode = value; RaisePropertyChanged("Subcode"); }
        }

        public int TenBehoeveVanID
        {
            get { return _tenBehoeveVanID; }
            set { _tenBehoeveVanID = value; RaisePropertyChanged("TenBehoeveVanID"); }
        }

        public short SubID
        {
            get { return _subID; }
            set { _subID = value; RaisePropertyChanged("SubID"); }
        }

        public class Metadata
        {
        }
    }
}
