/*
 * Holds one leverancier record as a bindable entity with login name and password, Marge,
 * KlantNummer, BTWNummer, KvkNummer, bank data and a Vervallen flag. Each setter stores the value
 * and then calls RaisePropertyChanged with the property's name. The link to the related party is
 * kept twice: as the nullable RelatieCode number and as the tblNAW Relatie object. Setting one
 * leaves the other unchanged, so code that moves a leverancier to another relatie has to update
 * both.
 */
namespace BRANODEX.ModelRegistratie
{
	public class Leverancier : EntityBase, IEntity
	{
       #region Public Properties

		/// <summary>
		/// There is no explicit constructor, so every field starts at its type default: ID 0,
		/// Vervallen false, the nullable numbers null and all strings null.
		/// </summary>
		private int _ID;
		private int? _RelatieCode;
		private string _Inlognaam;
		private string _Password;
		/// <summary>
		/// Marge is a nullable whole number with no range check here, so null stays distinct from 0
		/// and negative values are stored as given.
		/// </summary>
		private int? _Marge;
		private string _KlantNummer;
		private string _BTWNummer;
		/// <summary>
		/// Soort here is a nullable int, whereas Inspectie.Soort is a string.
		/// </summary>
		private int? _Soort;
		private string _Activiteit;
		private bool _Vervallen;
		private string _KvkNummer;
		private int? _BankID;
		private string _Bankrekeningnummer;
		private string _BIC;
        #endregion

        #region Navigation Properties
        /// <summary>
        /// Backing field for tblNAW; it stays null until assigned.
        /// </summary>
        private Relatie _tblNAW;
        #endregion

        public int ID
        {
            get { return _ID; }
            set { _ID = value; RaisePropertyChanged("ID"); }
        }

        public int? RelatieCode
        {
            get { return _RelatieCode; }
            set { _RelatieCode = value; RaisePropertyChanged("RelatieCode"); }
        }

        public string Inlognaam
        {
            get { return _Inlognaam; }
            set { _Inlognaam = value; RaisePropertyChanged("Inlognaam"); }
        }

        public string Password
        {
            get { return _Password; }
            set { _Password = value; RaisePropertyChanged("Password"); }
        }

        public int? Marge
        {
            get { return _Marge; }
            set { _Marge = value; RaisePropertyChanged("Marge"); }
        }

        public string KlantNummer
        {
            get { return _KlantNummer; }
            set { _KlantNummer = value; RaisePropertyChanged("KlantNummer"); }
        }

        public string BTWNummer
        {
            get { return _BTWNummer; }
            set { _BTWNummer = value; RaisePropertyChanged("BTWNummer"); }
        }

        public int? Soort
        {
            get { return _Soort; }
            set { _Soort = value; RaisePropertyChanged("Soort"); }
        }

        public string Activiteit
        {
            get { return _Activiteit; }
            set { _Activiteit = value; RaisePropertyChanged("Activiteit"); }
        }

        public bool Vervallen
        {
            get { return _Vervallen; }
            set { _Vervallen = value; RaisePropertyChanged("Vervallen"); }
        }

        public string KvkNummer
        {
            get { return _KvkNummer; }
            set { _KvkNummer = value; RaisePropertyChanged("KvkNummer"); }
        }

        public int? BankID
        {
            get { return _BankID; }
            set { _BankID = value; RaisePropertyChanged("BankID"); }
        }

        public string Bankrekeningnummer
        {
            get { return _Bankrekeningnummer; }
            set { _Bankrekeningnummer = value; RaisePropertyChanged("Bankrekeningnummer"); }
        }

        public string BIC
        {
            get { return _BIC; }
            set { _BIC = value; RaisePropertyChanged("BIC"); }
        }

        #region Navigation Properties

		/// <summary>
		/// Virtual navigation property whose notification uses the name "tblNAW", not the type name
		/// Relatie.
		/// </summary>
		public virtual Relatie tblNAW
		{
			get { return _tblNAW; }
			set { _tblNAW = value; RaisePropertyChanged("tblNAW"); }
		}

        #endregion
	}
}
