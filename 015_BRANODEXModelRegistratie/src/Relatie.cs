using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// A relation (tblNAW) as the registration screens see it.
    /// </summary>
    [DisplayName("Relatie")]
    [MetadataType(typeof(Metadata))]
    public class Relatie : EntityBase, IEntity
    {
        private int _iD;
        private string _zoekCode;
        private string _bedrijfsNaam;
        private int? _dossierSchemaNr;
        private string _telNr;
        private string _faxNr;
        private string _e_Mail;
        private Guid? _digiRecordDossierID;
        private Klant _klant;
        private ObservableCollection<RelatieContactpersoon> _relatieContactpersonen;
        private ObservableCollection<Document> _documenten;

        public Relatie()
        {
            RelatieContactpersonen = new ObservableCollection<RelatieContactpersoon>();
            Documenten = new ObservableCollection<Document>();
        }

        public int ID
        {
            get { return _iD; }
            set { _iD = value; RaisePropertyChanged("ID"); }
        }

        public string ZoekCode
        {
            get { return _zoekCode; }
            set { _zoekCode = value; RaisePropertyChanged("ZoekCode"); }
        }

        public string BedrijfsNaam
        {
            get { return _bedrijfsNaam; }
            set { _bedrijfsNaam = value; RaisePropertyChanged("BedrijfsNaam"); }
        }

        public int? DossierSchemaNr
        {
            get { return _dossierSchemaNr; }
            set { _dossierSchemaNr = value; RaisePropertyChanged("DossierSchemaNr"); }
        }

        public string TelNr
        {
            get { return _telNr; }
            set { _telNr = value; RaisePropertyChanged("TelNr"); }
        }

        public string FaxNr
        {
            get { return _faxNr; }
            set { _faxNr = value; RaisePropertyChanged("FaxNr"); }
        }

        public string E_Mail
        {
            get { return _e_Mail; }
            set { _e_Mail = value; RaisePropertyChanged("E_Mail"); }
        }

        public Guid? DigiRecordDossierID
        {
            get { return _digiRecordDossierID; }
            set { _digiRecordDossierID = value; RaisePropertyChanged("DigiRecordDossierID"); }
        }

        public virtual Klant Klant
        {
            get { return _klant; }
            set { _klant = value; RaisePropertyChanged("Klant"); }
        }

        public virtual ObservableCollection<RelatieContactpersoon> RelatieContactpersonen
        {
            get { return _relatieContactpersonen; }
            set { _relatieContactpersonen = value; RaisePropertyChanged("RelatieContactpersonen"); }
        }

        public virtual ObservableCollection<Document> Documenten
        {
            get { return _documenten; }
            set { _documenten = value; RaisePropertyChanged("Documenten"); }
        }

      public override string ToString() => BedrijfsNaam ?? ZoekCode ?? base.ToString();

        public class Metadata
        {
        }
    }
}
