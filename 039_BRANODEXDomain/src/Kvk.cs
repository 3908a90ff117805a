/*
 * Holds one Kvk record: a name, the Bezoekadres fields, the Postadres fields, phone, fax, email
 * and internet strings, a RelatieID key with its Relatie navigation object, and an IsVervallen
 * flag. Each setter stores the value and calls RaisePropertyChanged with the property's name, with
 * no equality check, so repeating a value still notifies. There is no dependency logic: no setter
 * changes another property.
 */
using BRANODEX.EntityFramework;
namespace BRANODEX.Domain
{
    public partial class Kvk : EntityBase
    {
        private int _id;
        private string _naam;
        /// <summary>
        /// Bezoekadres, BezoekPC and BezoekPlaats form one address; Postadres, Postcode and Plaats
        /// form a second, independent one, and nothing copies values between them.
        /// </summary>
        private string _bezoekadres;
        private string _bezoekPc;
        private string _bezoekPlaats;
        private string _postadres;
        private string _postcode;
        private string _plaats;
        private string _telefoonnummer;
        private string _faxnummer;
        private string _email;
        private string _internet;
        /// <summary>
        /// RelatieID is a non-nullable int, so every instance has a key value, 0 until set.
        /// </summary>
        private int _relatieId;
        private bool _isVervallen;
        private Relatie _relatie;

        #region Primitive Properties
    
        public int ID
        {
            get { return _id; }
            set { _id = value; RaisePropertyChanged("ID"); }
        }
    
        public string Naam
        {
            get { return _naam; }
            set { _naam = value; RaisePropertyChanged("Naam"); }
        }
    
        public string Bezoekadres
        {
            get { return _bezoekadres; }
            set { _bezoekadres = value; RaisePropertyChanged("Bezoekadres"); }
        }
    
        public string BezoekPC
        {
            get { return _bezoekPc; }
            set { _bezoekPc = value; RaisePropertyChanged("BezoekPC"); }
        }
    
        public string BezoekPlaats
        {
            get { return _bezoekPlaats; }
            set { _bezoekPlaats = value; RaisePropertyChanged("BezoekPlaats"); }
        }
    
        public string Postadres
        {
            get { return _postadres; }
            set { _postadres = value; RaisePropertyChanged("Postadres"); }
        }
    
        public string Postcode
        {
            get { return _postcode; }
            set { _postcode = value; RaisePropertyChanged("Postcode"); }
        }
    
        public string Plaats
        {
            get { return _plaats; }
            set { _plaats = value; RaisePropertyChanged("Plaats"); }
        }
    
        public string Telefoonnummer
        {
            get { return _telefoonnummer; }
            set { _telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
        }
    
        public string Faxnummer
        {
            get { return _faxnummer; }
            set { _faxnummer = value; RaisePropertyChanged("Faxnummer"); }
        }
    
        public string Email
        {
            get { return _email; }
            set { _email = value; RaisePropertyChanged("Email"); }
        }
    
        public string Internet
        {
            get { return _internet; }
            set { _internet = value; RaisePropertyChanged("Internet"); }
        }
    
        /// <summary>
        /// Setting RelatieID does not load or replace Relatie, and setting Relatie does not update
        /// RelatieID; callers must keep both consistent.
        /// </summary>
        public int RelatieID
        {
            get { return _relatieId; }
            set { _relatieId = value; RaisePropertyChanged("RelatieID"); }
        }
    
        /// <summary>
        /// Defaults to false; it is only stored and announced here, with no effect on other
        /// properties.
        /// </summary>
        public bool IsVervallen
        {
            get { return _isVervallen; }
            set { _isVervallen = value; RaisePropertyChanged("IsVervallen"); }
        }

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// Virtual, so a derived type can override the getter and setter.
        /// </summary>
        public virtual Relatie Relatie
        {
            get { return _relatie; }
            set { _relatie = value; RaisePropertyChanged("Relatie");}
        }

        #endregion
    }
}
