using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    /// <summary>
    /// A partner of a partnership (vennootschap onder firma, maatschap).
    /// </summary>
    [DisplayName("Vennoot")]
    [MetadataType(typeof(Metadata))]
    public class Vennoot : EntityBase, IEntity
    {
        private int _iD;
        private int _relatieID;
        private Relatie _relatie;
        private string _naam;
        private decimal? _vergoedingJaar1;
        private decimal? _vergoedingJaar2;
        private decimal? _vergoedingJaar3;
        private decimal? _rentekapitaalJaar1;
        private decimal? _rentekapitaalJaar2;
        private decimal? _rentekapitaalJaar3;
        private decimal? _winstpercentageJaar1;
        private decimal? _winstpercentageJaar2;
        private decimal? _winstpercentageJaar3;
        private decimal? _bakJaar1;
        private decimal? _bakJaar2;
        private decimal? _forJaar1;
        private decimal? _forJaar2;
        private decimal? _herwaarderingJaar1;
        private decimal? _herwaarderingJaar2;
        private decimal? _scholingJaar1;
        private decimal? _scholingJaar2;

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

        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }

        public decimal? VergoedingJaar1
        {
            get { return _vergoedingJaar1; }
            set { _vergoedingJaar1 = value; RaisePropertyChanged("VergoedingJaar1"); }
        }

        public decimal? VergoedingJaar2
        {
            get { return _vergoedingJaar2; }
            set { _vergoedingJaar2 = value; RaisePropertyChanged("VergoedingJaar2"); }
        }

        public decimal? VergoedingJaar3
        {
            get { return _vergoedingJaar3; }
            set { _vergoedingJaar3 = value; RaisePropertyChanged("VergoedingJaar3"); }
        }

        public decimal? RentekapitaalJaar1
        {
            get { return _rentekapitaalJaar1; }
            set { _rentekapitaalJaar1 = value; RaisePropertyChanged("RentekapitaalJaar1"); }
        }

        public decimal? RentekapitaalJaar2
        {
            get { return _rentekapitaalJaar2; }
            set { _rentekapitaalJaar2 = value; RaisePropertyChanged("RentekapitaalJaar2"); }
        }

        public decimal? RentekapitaalJaar3
        {
            get { return _rentekapitaalJaar3; }
            set { _rentekapitaalJaar3 = value; RaisePropertyChanged("RentekapitaalJaar3"); }
        }

        public decimal? WinstpercentageJaar1
        {
            get { return _winstpercentageJaar1; }
            set { _winstpercentageJaar1 = value; RaisePropertyChanged("WinstpercentageJaar1"); }
        }

        public decimal? WinstpercentageJaar2
        {
            get { return _winstpercentageJaar2; }
            set { _winstpercentageJaar2 = value; RaisePropertyChanged("WinstpercentageJaar2"); }
        }

        public decimal? WinstpercentageJaar3
        {
            get { return _winstpercentageJaar3; }
            set { _winstpercentageJaar3 = value; RaisePropertyChanged("WinstpercentageJaar3"); }
        }

        public decimal? BakJaar1
        {
            get { return _bakJaar1; }
            set { _bakJaar1 = value; RaisePropertyChanged("BakJaar1"); }
        }

        public decimal? BakJaar2
        {
            get { return _bakJaar2; }
            set { _bakJaar2 = value; RaisePropertyChanged("BakJaar2"); }
        }

        public decimal? ForJaar1
        {
            get { return _forJaar1; }
            set { _forJaar1 = value; RaisePropertyChanged("ForJaar1"); }
        }

        public decimal? ForJaar2
        {
            get { return _forJaar2; }
            set { _forJaar2 = value; RaisePropertyChanged("ForJaar2"); }
        }

        public decimal? HerwaarderingJaar1
        {
            get { return _herwaarderingJaar1; }
            set { _herwaarderingJaar1 = value; RaisePropertyChanged("HerwaarderingJaar1"); }
        }

        public decimal? HerwaarderingJaar2
        {
            get { return _herwaarderingJaar2; }
            set { _herwaarderingJaar2 = value; RaisePropertyChanged("HerwaarderingJaar2"); }
        }

        public decimal? ScholingJaar1
        {
            get { return _scholingJaar1; }
            set { _scholingJaar1 = value; RaisePropertyChanged("ScholingJaar1"); }
        }

        public decimal? ScholingJaar2
        {
            get { return _scholingJaar2; }
            set { _scholingJaar2 = value; RaisePropertyChanged("ScholingJaar2"); }
        }

        public class Metadata
        {
        }
    }
}
