using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A role that grants authorisations to staff members.
    /// </summary>
    [DisplayName("Rol")]
    [MetadataType(typeof(Metadata))]
    public class Rol : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private ObservableCollection<Autorisatie> _autorisaties;
        private ObservableCollection<PersoneelslidRol> _personeelRollen;

        public Rol()
        {
            Autorisaties = new ObservableCollection<Autorisatie>();
            PersoneelRollen = new ObservableCollection<PersoneelslidRol>();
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

        public virtual ObservableCollection<Autorisatie> Autorisaties
        {
            get { return _autorisaties; }
            set { _autorisaties = value; RaisePropertyChanged("Autorisaties"); }
        }

        public virtual ObservableCollection<PersoneelslidRol> PersoneelRollen
        {
            get { return _personeelRollen; }
            set { _personeelRollen = value; RaisePropertyChanged("PersoneelRollen"); }
        }

        public class Metadata
        {
        }
    }
}
