using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A turnover group of a client's report, with its subcodes.
    /// </summary>
    [DisplayName("Omzetgroep")]
    [MetadataType(typeof(Metadata))]
    public class Omzetgroep : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<OmzetgroepSubcode> _omzetgroepSubcodes;
        private int _relatieID;
        private short _omzetgroepSubcodeGroepID;
        private bool _isKostprijs;
        private OmzetgroepSubcode _omzetgroepSubcode;

        public Omzetgroep()
        {
            OmzetgroepSubcodes = new ObservableCollection<OmzetgroepSubcode>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public virtual ObservableCollection<OmzetgroepSubcode> OmzetgroepSubcodes
        {
            get { return _omzetgroepSubcodes; }
            set { _omzetgroepSubcodes = value; RaisePropertyChanged("OmzetgroepSubcodes"); }
        }

        public int RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public short OmzetgroepSubcodeGroepID
        {
            get { return _omzetgroepSubcodeGroepID; }
            set { _omzetgroepSubcodeGroepID = value; RaisePropertyChanged("OmzetgroepSubcodeGroepID"); }
        }

        public bool IsKostprijs
        {
            get { return _isKostprijs; }
            set { _isKostprijs = value; RaisePropertyChanged("IsKostprijs"); }
        }

        public virtual OmzetgroepSubcode OmzetgroepSubcode
        {
            get { return _omzetgroepSubcode; }
            set { _omzetgroepSubcode = value; RaisePropertyChanged("OmzetgroepSubcode"); }
        }

      /// <summary>
      /// The ledger accounts of the group, filled by the screen from the bridge scheme; no column.
      /// </summary>
      [System.ComponentModel.DataAnnotations.Schema.NotMapped]
      public System.Collections.Generic.List<Grootboekrekening> Grootboekrekeningen { get; set; }

        public class Metadata
        {
        }
    }
}
