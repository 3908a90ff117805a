using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A category of loans.
    /// </summary>
    [DisplayName("Leningcategorie")]
    [MetadataType(typeof(Metadata))]
    public class Leningcategorie : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private bool _isLanglopend;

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

        public bool IsLanglopend
        {
            get { return _isLanglopend; }
            set { _isLanglopend = value; RaisePropertyChanged("IsLanglopend"); }
        }

        public class Metadata
        {
        }
    }
}
