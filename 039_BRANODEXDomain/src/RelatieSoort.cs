using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A free kind of relation.
    /// </summary>
    [DisplayName("RelatieSoort")]
    [MetadataType(typeof(Metadata))]
    public class RelatieSoort : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;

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

        public class Metadata
        {
        }
    }
}
