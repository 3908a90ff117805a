using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// A registered document (tblDocs).
    /// </summary>
    [DisplayName("Document")]
    [MetadataType(typeof(Metadata))]
    public class Document : EntityBase, IEntity
    {
        private int _iD;
        private string _naam;
        private string _pad;
        private string _onderwerp;
        private string _referentie;
        private string _trefwoorden;
        private string _opmerking;
        private string _auteur;
        private string _jaarcode;
        private DateTime? _datumImport;
        private DateTime? _geldigheidStartdatum;
        private DateTime? _geldigheidEinddatum;
        private Guid? _digiRecordDocumentID;
        private int? _relatieID;
        private int? _persoonID;
        private int? _documenttypeID;
        private int? _medewerkerID;
        private PersoneelsLid _medewerker;
        private Relatie _relatie;
        private Persoon _persoon;
        private Documenttype _documenttype;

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

        public string Pad
        {
            get { return _pad; }
            set { _pad = value; RaisePropertyChanged("Pad"); }
        }

        public string Onderwerp
        {
            get { return _onderwerp; }
            set { _onderwerp = value; RaisePropertyChanged("Onderwerp"); }
        }

        public string Referentie
        {
            get { return _referentie; }
            set { _referentie = value; RaisePropertyChanged("Referentie"); }
        }

        public string Trefwoorden
        {
            get { return _trefwoorden; }
            set { _trefwoorden = value; RaisePropertyChanged("Trefwoorden"); }
        }

        public string Opmerking
        {
            get { return _opmerking; }
            set { _opmerking = value; RaisePropertyChanged("Opmerking"); }
        }

        public string Auteur
        {
            get { return _auteur; }
            set { _auteur = value; RaisePropertyChanged("Auteur"); }
        }

        public string Jaarcode
        {
            get { return _jaarcode; }
            set { _jaarcode = value; RaisePropertyChanged("Jaarcode"); }
        }

        public DateTime? DatumImport
        {
            get { return _datumImport; }
            set { _datumImport = value; RaisePropertyChanged("DatumImport"); }
        }

        public DateTime? GeldigheidStartdatum
        {
            get { return _geldigheidStartdatum; }
            set { _geldigheidStartdatum = value; RaisePropertyChanged("GeldigheidStartdatum"); }
        }

        public DateTime? GeldigheidEinddatum
        {
            get { return _geldigheidEinddatum; }
            set { _geldigheidEinddatum = value; RaisePropertyChanged("GeldigheidEinddatum"); }
        }

        public Guid? DigiRecordDocumentID
        {
            get { return _digiRecordDocumentID; }
            set { _digiRecordDocumentID = value; RaisePropertyChanged("DigiRecordDocumentID"); }
        }

        public int? RelatieID
        {
            get { return _relatieID; }
            set { _relatieID = value; RaisePropertyChanged("RelatieID"); }
        }

        public int? PersoonID
        {
            get { return _persoonID; }
            set { _persoonID = value; RaisePropertyChanged("PersoonID"); }
        }

        public int? DocumenttypeID
        {
            get { return _documenttypeID; }
            set { _documenttypeID = value; RaisePropertyChanged("DocumenttypeID"); }
        }

        public int? MedewerkerID
        {
            get { return _medewerkerID; }
            set { _medewerkerID = value; RaisePropertyChanged("MedewerkerID"); }
        }

        public virtual PersoneelsLid Medewerker
        {
            get { return _medewerker; }
            set { _medewerker = value; RaisePropertyChanged("Medewerker"); }
        }

        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public virtual Persoon Persoon
        {
            get { return _persoon; }
            set { _persoon = value; RaisePropertyChanged("Persoon"); }
        }

        public virtual Documenttype Documenttype
        {
            get { return _documenttype; }
            set { _documenttype = value; RaisePropertyChanged("Documenttype"); }
        }

        public class Metadata
        {
        }
    }
}
