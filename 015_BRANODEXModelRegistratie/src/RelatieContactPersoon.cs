/*
 * Links one Persoon to one Relatie as a contact, with the phone numbers, e-mail, function and
 * department that apply to that relatie. The link is held twice, as the numeric RelatieID and
 * PersoonID and as the Relatie and Personen object references. This class does not sync them, so
 * changing one side leaves the other as it was. Each setter stores its value and raises
 * RaisePropertyChanged with the property's name.
 */
using System;
using System.Collections.ObjectModel;

namespace BRANODEX.ModelRegistratie
{
	public class RelatieContactpersoon : EntityBase, IEntity
	{
		#region Public Properties

		private int _ID;
		/// <summary>
		/// RelatieID and PersoonID are not nullable, so a new instance holds 0 for both until they
		/// are assigned.
		/// </summary>
		private int _RelatieID;
		private int _PersoonID;
		private string _TelefoonAlgemeen;
		private string _TelefoonDirect;
		private string _Fax;
		private string _Mobiel;
		private string _Email;
		private string _Functie;
		private string _Afdeling;

		// Set to True if this is the main contact person for a relatie.
		private bool _IsDefault;

		// Set to true if this record is invisible in the user interface.
		private bool _IsVervallen;

		/// The external ID within BRANODEX-Online CRM
		private Nullable<Guid> _PmOnlineCrmContactId;		
		#endregion Public Properties

		#region Navigation Properties

		private Relatie _Relatie;
		private ObservableCollection<Notitie> _Notities;
		private Persoon _Personen;


		#endregion


		/// <summary>
		/// Notities starts as an empty collection so notes can be added straight away, while
		/// Relatie and Personen stay null.
		/// </summary>
		public RelatieContactpersoon()
		{
			Notities = new ObservableCollection<Notitie>();
		}

		public int ID
		{
			get { return _ID; }
			set { _ID = value; RaisePropertyChanged("ID"); }
		}

		public int RelatieID
		{
			get { return _RelatieID; }
			set { _RelatieID = value; RaisePropertyChanged("RelatieID"); }
		}

		public int PersoonID
		{
			get { return _PersoonID; }
			set { _PersoonID = value; RaisePropertyChanged("PersoonID"); }
		}

		public string TelefoonAlgemeen
		{
			get { return _TelefoonAlgemeen; }
			set { _TelefoonAlgemeen = value; RaisePropertyChanged("TelefoonAlgemeen"); }
		}

		public string TelefoonDirect
		{
			get { return _TelefoonDirect; }
			set { _TelefoonDirect = value; RaisePropertyChanged("TelefoonDirect"); }
		}

		public string Fax
		{
			get { return _Fax; }
			set { _Fax = value; RaisePropertyChanged("Fax"); }
		}

		public string Mobiel
		{
			get { return _Mobiel; }
			set { _Mobiel = value; RaisePropertyChanged("Mobiel"); }
		}

		public string Email
		{
			get { return _Email; }
			set { _Email = value; RaisePropertyChanged("Email"); }
		}

		public string Functie
		{
			get { return _Functie; }
			set { _Functie = value; RaisePropertyChanged("Functie"); }
		}

		public string Afdeling
		{
			get { return _Afdeling; }
			set { _Afdeling = value; RaisePropertyChanged("Afdeling"); }
		}

		/// <summary>
		/// Setting IsDefault changes only this record; other contacts of the same relatie keep
		/// whatever flag they have.
		/// </summary>
		public bool IsDefault
		{
			get { return _IsDefault; }
			set { _IsDefault = value; RaisePropertyChanged("IsDefault"); }
		}

		public bool IsVervallen
		{
			get { return _IsVervallen; }
			set { _IsVervallen = value; RaisePropertyChanged("IsVervallen"); }
		}

		/// <summary>
		/// Null when no external id is stored; Nullable&lt;Guid&gt; is the same type as Guid?.
		/// </summary>
		public Nullable<Guid> PmOnlineCrmContactId
		{
			get { return _PmOnlineCrmContactId; }
			set { _PmOnlineCrmContactId = value; RaisePropertyChanged("PmOnlineCrmContactId"); }
		}

		#region Navigation Properties

		public virtual Relatie Relatie
		{
			get { return _Relatie; }
			set { _Relatie = value; RaisePropertyChanged("Relatie"); }
		}

		public virtual ObservableCollection<Notitie> Notities
		{
			get { return _Notities; }
			set { _Notities = value; RaisePropertyChanged("Notities"); }
		}

		/// <summary>
		/// Holds one Persoon object, the counterpart of PersoonID.
		/// </summary>
		public virtual Persoon Personen
		{
			get { return _Personen; }
			set { _Personen = value; RaisePropertyChanged("Personen"); }
		}

		#endregion
	}
}
