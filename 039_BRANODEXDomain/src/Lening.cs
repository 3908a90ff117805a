/*
 * Stores one Lening record: its string, amount, term and flag fields plus links to a Relatie, a
 * Leningcategorie and a Subcode. Every primitive and navigation setter stores the value, runs the
 * private OnPropertyChanged hook, then calls RaisePropertyChanged with the same name, so dependent
 * values are adjusted and announced before the property's own notification. The hook keeps two
 * rules: IsSubcodeEnabled, derived from IsVervallen and IsLanglopend, is re-announced when either
 * changes, and IsContractAanwezig is held true while ContractDocID is positive. The Subcode setter
 * also writes SubID, so a chosen Subcode flows into the stored key.
 */
using BRANODEX.EntityFramework;
using System;

namespace BRANODEX.Domain
{
    public partial class Lening : EntityBase
    {
        /// <summary>
        /// Holds the selected Subcode object; only its ID is kept in _subId, so this field and
        /// SubID stay in step only when Subcode is assigned, not when SubID is set directly.
        /// </summary>
        private Subcode subcode;
        private int _id;
        private Nullable<int> _relatieId;
        private string _kredietverstrekker;
        private string _leningnummer;
        private string _instantie;
        private string _omschrijvingNietInGebruik;
        private Nullable<short> _looptijd;
        private Nullable<decimal> _hoofdsom;
        private Nullable<decimal> _termijnbedrag;
        private Nullable<decimal> _interestpercentage;
        private Nullable<decimal> _aflossingPerMaand;
        private Nullable<decimal> _rentevergoeding;
        private string _grootboeknummer;
        private string _gesteldeZekerheden;
        private string _commentaar;
        private bool _isVerwerkt;
        private bool _exporteren;
        private Nullable<short> _subId;
        private string _omschrijving;
        private string _pmReportTekst;
        private Nullable<short> _looptijdResterend;
        private Nullable<decimal> _langlopendDeel;
        private bool _isVervallen;
        private bool _isLanglopend;
        private Nullable<int> _categorieId;
        /// <summary>
        /// This and _aanvullendeKredietlimiet are non-nullable, so a new instance starts at 0
        /// rather than null, unlike the other amount fields.
        /// </summary>
        private decimal _nominaleKredietlimiet;
        private decimal _aanvullendeKredietlimiet;
        private bool _isZekerheid;
        private Nullable<System.DateTime> _ingangsdatum;
        private Nullable<int> _contractDocId;
        private bool _isContractAanwezig;
        private BRANODEX.Domain.Relatie _relatie;
        private BRANODEX.Domain.Leningcategorie _categorie;
    
        /// <summary>
        /// Assigning the same instance again returns early, so SubID is not rewritten and no
        /// notifications fire. Otherwise SubID is set first, which raises its own SubID
        /// notifications, and only then is Subcode announced; null clears SubID to null.
        /// </summary>
        public Subcode Subcode 
        {
            get
            { 
                return subcode;
            }
            set
            {
                if (subcode == value)
				{
                    return;
                }
  
                subcode = value;
                // The cast gives the conditional a nullable type so a null Subcode can map to a
                // null SubID.
                SubID = subcode == null ? (Nullable<short>)(null) : subcode.ID;
                this.RaisePropertyChanged("Subcode");    
            }
        }

        /// <summary>
        /// Read-only and computed on each get, with no backing field; it changes only through
        /// IsVervallen or IsLanglopend, so OnPropertyChanged announces it when either is set.
        /// Example: IsVervallen false and IsLanglopend true gives true; then setting IsVervallen to
        /// true makes it false.
        /// </summary>
        public bool IsSubcodeEnabled
        {
            get
            {
                return !IsVervallen && IsLanglopend;
            }
        }



        #region Primitive Properties

        public int ID
        {
            get { return _id; }
            // Like every setter below, the value is stored before the hook runs, because the hook
            // reads the new values; no equality check is made, so assigning the same value still
            // notifies.
            set { _id = value; OnPropertyChanged("ID"); this.RaisePropertyChanged("ID"); }
        }
    
        public Nullable<int> RelatieID
        {
            get { return _relatieId; }
            set { _relatieId = value; OnPropertyChanged("RelatieID"); this.RaisePropertyChanged("RelatieID"); }
        }
    
        public string Kredietverstrekker
        {
            get { return _kredietverstrekker; }
            set { _kredietverstrekker = value; OnPropertyChanged("Kredietverstrekker"); this.RaisePropertyChanged("Kredietverstrekker"); }
        }
    
        public string Leningnummer
        {
            get { return _leningnummer; }
            set { _leningnummer = value; OnPropertyChanged("Leningnummer"); this.RaisePropertyChanged("Leningnummer"); }
        }
    
        public string Instantie
        {
            get { return _instantie; }
            set { _instantie = value; OnPropertyChanged("Instantie"); this.RaisePropertyChanged("Instantie"); }
        }
    
        public string OmschrijvingNietInGebruik
        {
            get { return _omschrijvingNietInGebruik; }
            set { _omschrijvingNietInGebruik = value; OnPropertyChanged("OmschrijvingNietInGebruik"); this.RaisePropertyChanged("OmschrijvingNietInGebruik"); }
        }
    
        public Nullable<short> Looptijd
        {
            get { return _looptijd; }
            set { _looptijd = value; OnPropertyChanged("Looptijd"); this.RaisePropertyChanged("Looptijd"); }
        }
    
        public Nullable<decimal> Hoofdsom
        {
            get { return _hoofdsom; }
            set { _hoofdsom = value; OnPropertyChanged("Hoofdsom"); this.RaisePropertyChanged("Hoofdsom"); }
        }
    
        public Nullable<decimal> Termijnbedrag
        {
            get { return _termijnbedrag; }
            set { _termijnbedrag = value; OnPropertyChanged("Termijnbedrag"); this.RaisePropertyChanged("Termijnbedrag"); }
        }
    
        public Nullable<decimal> Interestpercentage
        {
            get { return _interestpercentage; }
            set { _interestpercentage = value; OnPropertyChanged("Interestpercentage"); this.RaisePropertyChanged("Interestpercentage"); }
        }
    
        public Nullable<decimal> AflossingPerMaand
        {
            get { return _aflossingPerMaand; }
            set { _aflossingPerMaand = value; OnPropertyChanged("AflossingPerMaand"); this.RaisePropertyChanged("AflossingPerMaand"); }
        }
    
        public Nullable<decimal> Rentevergoeding
        {
            get { return _rentevergoeding; }
            set { _rentevergoeding = value; OnPropertyChanged("Rentevergoeding"); this.RaisePropertyChanged("Rentevergoeding"); }
        }
    
        public string Grootboeknummer
        {
            get { return _grootboeknummer; }
            set { _grootboeknummer = value; OnPropertyChanged("Grootboeknummer"); this.RaisePropertyChanged("Grootboeknummer"); }
        }
    
        public string GesteldeZekerheden
        {
            get { return _gesteldeZekerheden; }
            set { _gesteldeZekerheden = value; OnPropertyChanged("GesteldeZekerheden"); this.RaisePropertyChanged("GesteldeZekerheden"); }
        }
    
        public string Commentaar
        {
            get { return _commentaar; }
            set { _commentaar = value; OnPropertyChanged("Commentaar"); this.RaisePropertyChanged("Commentaar"); }
        }
    
        public bool IsVerwerkt
        {
            get { return _isVerwerkt; }
            set { _isVerwerkt = value; OnPropertyChanged("IsVerwerkt"); this.RaisePropertyChanged("IsVerwerkt"); }
        }
    
        public bool Exporteren
        {
            get { return _exporteren; }
            set { _exporteren = value; OnPropertyChanged("Exporteren"); this.RaisePropertyChanged("Exporteren"); }
        }
    
        public Nullable<short> SubID
        {
            get { return _subId; }
            set { _subId = value; OnPropertyChanged("SubID"); this.RaisePropertyChanged("SubID"); }
        }
    
        public string Omschrijving
        {
            get { return _omschrijving; }
            set { _omschrijving = value; OnPropertyChanged("Omschrijving"); this.RaisePropertyChanged("Omschrijving"); }
        }
    
        public string PmReportTekst
        {
            get { return _pmReportTekst; }
            set { _pmReportTekst = value; OnPropertyChanged("PmReportTekst"); this.RaisePropertyChanged("PmReportTekst"); }
        }
    
        public Nullable<short> LooptijdResterend
        {
            get { return _looptijdResterend; }
            set { _looptijdResterend = value; OnPropertyChanged("LooptijdResterend"); this.RaisePropertyChanged("LooptijdResterend"); }
        }
    
        public Nullable<decimal> LanglopendDeel
        {
            get { return _langlopendDeel; }
            set { _langlopendDeel = value; OnPropertyChanged("LanglopendDeel"); this.RaisePropertyChanged("LanglopendDeel"); }
        }
    
        public bool IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; OnPropertyChanged("IsVervallen"); this.RaisePropertyChanged("IsVervallen"); }
        }
    
        public bool IsLanglopend
        {
            get { return _isLanglopend; }
            set { _isLanglopend = value; OnPropertyChanged("IsLanglopend"); this.RaisePropertyChanged("IsLanglopend"); }
        }
    
        public Nullable<int> CategorieID
        {
            get { return _categorieId; }
            set { _categorieId = value; OnPropertyChanged("CategorieID"); this.RaisePropertyChanged("CategorieID"); }
        }
    
        public decimal NominaleKredietlimiet
        {
            get { return _nominaleKredietlimiet; }
            set { _nominaleKredietlimiet = value; OnPropertyChanged("NominaleKredietlimiet"); this.RaisePropertyChanged("NominaleKredietlimiet"); }
        }
    
        public decimal AanvullendeKredietlimiet
        {
            get { return _aanvullendeKredietlimiet; }
            set { _aanvullendeKredietlimiet = value; OnPropertyChanged("AanvullendeKredietlimiet"); this.RaisePropertyChanged("AanvullendeKredietlimiet"); }
        }
    
        public bool IsZekerheid
        {
            get { return _isZekerheid; }
            set { _isZekerheid = value; OnPropertyChanged("IsZekerheid"); this.RaisePropertyChanged("IsZekerheid"); }
        }
    
        public Nullable<System.DateTime> Ingangsdatum
        {
            get { return _ingangsdatum; }
            set { _ingangsdatum = value; OnPropertyChanged("Ingangsdatum"); this.RaisePropertyChanged("Ingangsdatum"); }
        }
    
        public Nullable<int> ContractDocID
        {
            get { return _contractDocId; }
            // A positive ID here forces IsContractAanwezig to true through the hook, before
            // ContractDocID itself is announced.
            set { _contractDocId = value; OnPropertyChanged("ContractDocID"); this.RaisePropertyChanged("ContractDocID"); }
        }
    
        public bool IsContractAanwezig
        {
            get { return _isContractAanwezig; }
            // Setting false is undone by the hook while ContractDocID is positive, so the field
            // can end up true even right after a false assignment.
            set { _isContractAanwezig = value; OnPropertyChanged("IsContractAanwezig"); this.RaisePropertyChanged("IsContractAanwezig"); }
        }

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// Navigation objects are not synchronised with RelatieID or CategorieID; setting one
        /// leaves the matching key as it was.
        /// </summary>
        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; OnPropertyChanged("Relatie"); this.RaisePropertyChanged("Relatie");}
        }

        public virtual Leningcategorie Categorie
        {
            get { return _categorie; }
            set { _categorie = value; OnPropertyChanged("Categorie"); this.RaisePropertyChanged("Categorie");}
        }

        #endregion

        /// <summary>
        /// Falls back to base.ToString() when Leningnummer is null, empty or whitespace only, so an
        /// unnumbered Lening still gets some display text.
        /// </summary>
        public override string ToString()
        {
            if (!string.IsNullOrWhiteSpace(Leningnummer))
            {
                return Leningnummer;
            }

            return base.ToString();
        }

        /// <summary>
        /// Called by every setter after the field is stored and before RaisePropertyChanged; names
        /// with no case here do nothing.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            switch (propertyName)
            {
                // Both flags feed IsSubcodeEnabled, so its binding is told to re-read whenever
                // either changes.
                case "IsVervallen":
                case "IsLanglopend":
                    RaisePropertyChanged("IsSubcodeEnabled");
                    break;

                case "ContractDocID":
                    // The lifted comparison is false when ContractDocID is null, so null or 0
                    // leaves IsContractAanwezig alone and never clears it. Example: setting 12
                    // while the flag is false sets it true, which re-enters this method under
                    // IsContractAanwezig and stops there because the flag is now true.
                    if (ContractDocID > 0 && !IsContractAanwezig)
                    {
                        IsContractAanwezig = true;
                    }
                    break;

                case "IsContractAanwezig":
                    // Re-entry is bounded: the inner assignment sets the flag true, so its own
                    // pass through this case finds nothing to do. Listeners then see
                    // IsContractAanwezig announced twice, first from the inner set and then from
                    // the outer setter, both reading true.
                    if (!IsContractAanwezig && ContractDocID > 0)
                    {
                        IsContractAanwezig = true;
                    }
                    break;
            }
        }
    }
}
