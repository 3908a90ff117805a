using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// A member of staff (tblPersoneelEigen) as the registration screens see it.
    /// </summary>
    [DisplayName("PersoneelsLid")]
    [MetadataType(typeof(Metadata))]
    public class PersoneelsLid : EntityBase, IEntity
    {
        private int _iD;
        private string _inlognaam;
        private string _naamPersoneel;
        private string _roepnaam;
        private string _voorletters;
        private string _tussenvoegsels;
        private string _achternaam;
        private int? _man_vrouw;
        private DateTime? _datumUitDienst;

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string Inlognaam
        {
            get { return _inlognaam; }
            set { _inlognaam = value; RaisePropertyChanged("Inlognaam"); }
        }

        public string NaamPersoneel
        {
            get { return _naamPersoneel; }
            set { _naamPersoneel = value; RaisePropertyChanged("NaamPersoneel"); }
        }

        public string Roepnaam
        {
            get { return _roepnaam; }
            set { _roepnaam = value; RaisePropertyChanged("Roepnaam"); }
        }

        public string Voorletters
        {
            get { return _voorletters; }
            set { _voorletters = value; RaisePropertyChanged("Voorletters"); }
        }

        public string Tussenvoegsels
        {
            get { return _tussenvoegsels; }
            set { _tussenvoegsels = value; RaisePropertyChanged("Tussenvoegsels"); }
        }

        public string Achternaam
        {
            get { return _achternaam; }
            set { _achternaam = value; RaisePropertyChanged("Achternaam"); }
        }

        public int? Man_vrouw
        {
            get { return _man_vrouw; }
            set { _man_vrouw = value; RaisePropertyChanged("Man_vrouw"); }
        }

        public DateTime? DatumUitDienst
        {
            get { return _datumUitDienst; }
            set { _datumUitDienst = value; RaisePropertyChanged("DatumUitDienst"); }
        }

      public override string ToString() => this.FullName() ?? Inlognaam ?? base.ToString();

        public class Metadata
        {
        }
    }
}
