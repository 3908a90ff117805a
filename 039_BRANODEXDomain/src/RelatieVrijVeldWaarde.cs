using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// The value of a free field of a relation.
    /// </summary>
    [DisplayName("RelatieVrijVeldWaarde")]
    [MetadataType(typeof(Metadata))]
    public class RelatieVrijVeldWaarde : EntityBase, IEntity
    {
        private int _iD;
        private int _relatieID;
        private Relatie _relatie;
        private int _vrijVeldID;
        private string _waarde;
        private RelatieVrijVeld _vrijVeld;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public int RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public int VrijVeldID
        {
            get { return _vrijVeldID; }
            set { _vrijVeldID = value; RaisePropertyChanged("VrijVeldID"); }
        }

        public string Waarde
        {
            get { return _waarde; }
            set { _waarde = value; RaisePropertyChanged("Waarde"); }
        }

        public virtual RelatieVrijVeld VrijVeld
        {
            get { return _vrijVeld; }
            set { _vrijVeld = value; RaisePropertyChanged("VrijVeld"); }
        }

        public class Metadata
        {
        }
    }
}
