using System;

namespace BRANODEX.ModelRegistratie
{
	/// <summary>
	/// System settings record for the office. Most flags and codes are plain strings or bools that
	/// other parts of the program read.
	/// </summary>
	public class Systeem : EntityBase, IEntity
	{
		private int _ID;
		private string _Versie;
		private string _Wachtwoord;
		private string _Bedrijfsnaam;
		private string _Adres;
		private string _Postcode;
		private string _Plaats;
		private string _TelefoonNummer;
		private string _FaxNummer;
		private string _E_mail;
		private string _KlantNr;
		/// <summary>
		/// Stored as text, so a count used in arithmetic has to be parsed first.
		/// </summary>
		private string _AantalGebruikers;

		private DateTime? _Datum;
		private int? _AantalDagenVerjaardag;		
		
		private string _PM_Record;
		private string _PM_Progress;
		private string _PM_ProgressNieuw;
		private string _PM_ProgressAdvanced;
		private string _PM_AuditPlan;
		private string _PM_BB;
		private string _GaldaRio;
		private string _PM_Perf;
		private string _PM_Invoice;
		private string _ExportInvoice;
		private string _PM_Time;
		private string _PM_Employee;
		private string _PM_Planning;
		private string _PM_Post;
		private string _PM_Docmaker;

		// Users string for MyOffice 3.3
		private string _Beheerder;
		private string _BeheerUrenPersoneel;

		private int? _ArboNedTeamnummer;		// ArboNed teamnummer (nieuw in V14)
		private int? _ArboNedContractnummer;	// ArboNed contractnummer (nieuw in V14)
		private string _ArboNedAansluitnummerBV;// ArboNed aansluitnummer BV (nieuw in V14)

		/// <summary>
		/// Nullable, so consumers need to handle a missing value even though the comment above the
		/// property names a usual value.
		/// </summary>
		private int? _AantalPeriodenProgress;

		//
		// Code for holidays, etc.
		//
		private string _VakantieCode;
		private string _ATVCode;
		private string _FeestCode;
		private string _ZiekteCode;
		private string _BijzonderCode;
		private string _StudieCode;	

		/// <summary>
		/// Indicates whether client uses the New Dossier Format (PeriodDatabase Only! Since V13)
		/// </summary>
		private bool _NewDossier;

		/// <summary>
		/// Indicates if client uses the Conversion progamm (should be set in the remote database after conversion) (NEW in V13!)
		/// </summary>
		private bool _Conversie;

		#region Tick2000json / Filepack
		/// <summary>
		/// Specifies if (number coded) Given Pack specification is used (truncated to vvmm only) based on a filepack database selection, coding system. 
		/// See the included txt(excel file) file for more information.
		/// </summary>
		private Nullable<Int16> _Finpak_id;
		#endregion Tick2000json / Filepack

		#region AuditVantage
		private string _AvUser;
		private string _AvAdmin;
		#endregion AuditVantage

		#region Direct online concept

		private string _DirDos;
		private string _WachtWoordPers;
		private bool _TarievenVerbergen;

		#endregion Direct online concept

		#region Extern accountant
		private string _AdresEA;
		#endregion Extern accountant

		#region Windows/Office 64 bits - January2016

		/// <summary>
		/// Indicates whether dossiers can and should be searched by searchcode first. Useful for installations where individual files are synced (offline).
		/// </summary>
		private bool _DossiersOpZoekcode;

		/// <summary>
		/// Global indicator for using Windows Messenger, complete rewrite January 2016
		/// </summary>
		private bool _UseWindowsMessengerJN;

		/// <summary>
		/// True/False
		/// Automatically logging in the user into AOIC or not
		/// 
		/// </summary>
		private bool _UserAutomInloggenAOICJN;


		/// <summary>
		/// True/False
		/// Automatically logging in the user into DigiRecord or not
		/// 
		/// </summary>
		private bool _UserAutomInloggenDigiRecordJN;
		#endregion Windows/Office 64 bits - January2016

		#region FileCountWindows - Februari2016
		/// <summary>
		/// True/False indicates whether Filecountwindows instance is running or not
		/// </summary>
		private bool _FileCountWindowsJN;
		#endregion FileCountWindows - Februari2016

		#region DigiRecord Settings
		private DateTime? _DatumVandaag;
		#endregion DigiRecord Settings

		#region Personeelsdossier
		private string _PersDos;
		#endregion Personeelsdossier

		#region FLAME baby
		/// <summary>
		/// True is Client is a Flame User
		/// Default value is false
		/// These Clients have a limited Milestone version of BRANODEX Online
		/// No access to Berekening Materialiteit, no access to planning, etc.
		/// Only applies to DigiRecord (not AOIC)
		/// </summary>
		private bool _IsFlameUserJN;
		#endregion FLAME baby

		/// <summary>
		/// Factor used to calculate the full-time equivalent (FTE)
		/// </summary>
		private decimal _FTEfactor;

		public int ID
		{
			get { return _ID; }
			set { _ID = value; RaisePropertyChanged("ID"); }
		}

		public string Versie
		{
			get { return _Versie; }
			set { _Versie = value; RaisePropertyChanged("Versie"); }
		}

		public string Wachtwoord
		{
			get { return _Wachtwoord; }
			set { _Wachtwoord = value; RaisePropertyChanged("Wachtwoord"); }
		}

		public string Bedrijfsnaam
		{
			get { return _Bedrijfsnaam; }
			set { _Bedrijfsnaam = value; RaisePropertyChanged("Bedrijfsnaam"); }
		}

		public string Adres
		{
			get { return _Adres; }
			set { _Adres = value; RaisePropertyChanged("Adres"); }
		}

		public string Postcode
		{
			get { return _Postcode; }
			set { _Postcode = value; RaisePropertyChanged("Postcode"); }
		}

		public string Plaats
		{
			get { return _Plaats; }
			set { _Plaats = value; RaisePropertyChanged("Plaats"); }
		}

		public string TelefoonNummer
		{
			get { return _TelefoonNummer; }
			set { _TelefoonNummer = value; RaisePropertyChanged("TelefoonNummer"); }
		}

		public string FaxNummer
		{
			get { return _FaxNummer; }
			set { _FaxNummer = value; RaisePropertyChanged("FaxNummer"); }
		}

		public string E_mail
		{
			get { return _E_mail; }
			set { _E_mail = value; RaisePropertyChanged("E_mail"); }
		}

		public string KlantNr
		{
			get { return _KlantNr; }
			set { _KlantNr = value; RaisePropertyChanged("KlantNr"); }
		}

		public string AantalGebruikers
		{
			get { return _AantalGebruikers; }
			set { _AantalGebruikers = value; RaisePropertyChanged("AantalGebruikers"); }
		}

		public DateTime? Datum
		{
			get { return _Datum; }
			set { _Datum = value; RaisePropertyChanged("Datum"); }
		}

		public int? AantalDagenVerjaardag
		{
			get { return _AantalDagenVerjaardag; }
			set { _AantalDagenVerjaardag = value; RaisePropertyChanged("AantalDagenVerjaardag"); }
		}

		public string PM_Record
		{
			get { return _PM_Record; }
			set { _PM_Record = value; RaisePropertyChanged("PM_Record"); }
		}

		public string PM_Progress
		{
			get { return _PM_Progress; }
			set { _PM_Progress = value; RaisePropertyChanged("PM_Progress"); }
		}

		public string PM_ProgressNieuw
		{
			get { return _PM_ProgressNieuw; }
			// The name must match the property exactly for binding to work.
			set {_PM_ProgressNieuw = value; RaisePropertyChanged("PM_ProgressNieuw");}
		}

		public string PM_ProgressAdvanced
		{
			get { return _PM_ProgressAdvanced; }
			set { _PM_ProgressAdvanced = value; RaisePropertyChanged("PM_ProgressAdvanced"); }
		}

		public string PM_AuditPlan
		{
			get { return _PM_AuditPlan; }
			set { _PM_AuditPlan = value; RaisePropertyChanged("PM_AuditPlan"); }
		}

		public string PM_BB
		{
			get { return _PM_BB; }
			set { _PM_BB = value; RaisePropertyChanged("PM_BB"); }
		}

		public string GaldaRio
		{
			get { return _GaldaRio; }
			set { _GaldaRio = value; RaisePropertyChanged("GaldaRio"); }
		}

		public string PM_Perf
		{
			get { return _PM_Perf; }
			set { _PM_Perf = value; RaisePropertyChanged("PM_Perf"); }
		}

		public string PM_Invoice
		{
			get { return _PM_Invoice; }
			set { _PM_Invoice = value; RaisePropertyChanged("PM_Invoice"); }
		}

		public string ExportInvoice
		{
			get { return _ExportInvoice; }
			set { _ExportInvoice = value; RaisePropertyChanged("ExportInvoice"); }
		}

		public string PM_Time
		{
			get { return _PM_Time; }
			set { _PM_Time = value; RaisePropertyChanged("PM_Time"); }
		}

		public string PM_Employee
		{
			get { return _PM_Employee; }
			set  { _PM_Employee = value; RaisePropertyChanged("PM_Employee");}
		}

		public string PM_Planning
		{
			get { return _PM_Planning; }
			set {_PM_Planning = value; RaisePropertyChanged("PM_Planning");}
		}

		public string PM_Post
		{
			get { return _PM_Post; }
			set { _PM_Post = value; RaisePropertyChanged("PM_Post"); }
		}

		public string PM_Docmaker
		{
			get { return _PM_Docmaker; }
			set { _PM_Docmaker = value; RaisePropertyChanged("PM_Docmaker"); }
		}


		// Users string for MyOffice 3.3 - Now these strings are used all over the place.
		public string Beheerder // Users of MyOffice with advanced rights
		{
			get { return _Beheerder; }
			set { _Beheerder = value; RaisePropertyChanged("Beheerder"); }
		}


		public string BeheerUrenPersoneel 	//Users of MyOffice with less advanced rights
		{
			get { return _BeheerUrenPersoneel; }
			set { _BeheerUrenPersoneel = value; RaisePropertyChanged("BeheerUrenPersoneel"); }
		}

		// ArboNed teamnummer (nieuw in V14)
		public int? ArboNedTeamnummer
		{
			get { return _ArboNedTeamnummer; }
			set { _ArboNedTeamnummer = value; RaisePropertyChanged("ArboNedTeamnummer"); }
		}

		// ArboNed contractnummer (nieuw in V14)
		public int? ArboNedContractnummer
		{
			get { return _ArboNedContractnummer; }
			set { _ArboNedContractnummer = value; RaisePropertyChanged("ArboNedContractnummer"); }
		}

		// ArboNed aansluitnummer BV (nieuw in V14)
		public string ArboNedAansluitnummerBV
		{
			get { return _ArboNedAansluitnummerBV; }
			set {_ArboNedAansluitnummerBV = value;RaisePropertyChanged("ArboNedAansluitnummerBV");}
		}

		/// The number of Progress periods for employee planning basically always 260 (from V12.0.3)
		public int? AantalPeriodenProgress
		{
			// Null is distinct from any number of periods and must be handled by readers.
			get { return _AantalPeriodenProgress; }
			set { _AantalPeriodenProgress = value; RaisePropertyChanged("AantalPeriodenProgress"); }
		}

		// Code for holidays, etc.
		public string VakantieCode
		{
			get { return _VakantieCode; }
			set { _VakantieCode = value; RaisePropertyChanged("VakantieCode"); }
		}

		public string ATVCode
		{
			get { return _ATVCode; }
			set { _ATVCode = value; RaisePropertyChanged("ATVCode"); }
		}

		public string FeestCode
		{
			get { return _FeestCode; }
			set { _FeestCode = value; RaisePropertyChanged("FeestCode"); }
		}

		public string ZiekteCode
		{
			get { return _ZiekteCode; }
			set { _ZiekteCode = value; RaisePropertyChanged("ZiekteCode"); }
		}

		public string BijzonderCode
		{
			get { return _BijzonderCode; }
			set { _BijzonderCode = value; RaisePropertyChanged("BijzonderCode"); }
		}

		public string StudieCode
		{
			get { return _StudieCode; }
			set { _StudieCode = value; RaisePropertyChanged("StudieCode"); }
		}

		/// <summary>
		/// Indicates whether client is has been converted to PeriodDatabase Format (NEW in V13!)
		/// </summary>
		public bool NewDossier
		{
			// Bound by name; keep the string equal to the property name.
			get { return _NewDossier; }
			set { _NewDossier = value; RaisePropertyChanged("NewDossier"); }
		}		
		
		/// <summary>
		/// Indicates if client uses the Conversion progamm (should be set in the remote database after conversion) (NEW in V13!)
		/// </summary>
		public bool Conversie
		{
			get { return _Conversie; }
			set {_Conversie = value; RaisePropertyChanged("Conversie");}
		}		

		#region Tick2000json / Filepack
		/// <summary>
		/// Specifies if (number coded) Given Pack specification is used (truncated to vvmm only) based on a filepack database selection, coding system. 
		/// See the included txt(excel file) file for more information.
		/// </summary>
		public Nullable<Int16> Finpak_id
		{
			get { return _Finpak_id; }
			set { _Finpak_id = value; RaisePropertyChanged("Finpak_id"); }
		}
		#endregion Tick2000json / Filepack

		#region AuditVantage		
		
		public string AvUser
		{
			get { return _AvUser; }
			set { _AvUser = value; RaisePropertyChanged("AvUser"); }
		}

		public string AvAdmin
		{
			get { return _AvAdmin; }
			set { _AvAdmin = value; RaisePropertyChanged("AvAdmin"); }
		}

		#endregion

		#region Direct online concept
		
		public string DirDos
		{
			get { return _DirDos; }
			set {_DirDos = value; RaisePropertyChanged("DirDos");}
		}

		/// <summary>
		/// A second password field, separate from Wachtwoord, stored and raised as plain text.
		/// </summary>
		public string WachtWoordPers
		{
			get { return _WachtWoordPers; }
			set { _WachtWoordPers = value; RaisePropertyChanged("WachtWoordPers"); }
		}

		public bool TarievenVerbergen
		{
			get { return _TarievenVerbergen; }
			set { _TarievenVerbergen = value; RaisePropertyChanged("TarievenVerbergen"); }
		}

		#endregion

		#region Extern accountant
		public string AdresEA
		{
			get { return _AdresEA; }
			set { _AdresEA = value; RaisePropertyChanged("AdresEA"); }
		}
		#endregion

		#region Windows/Office 64 bits - January2016
		/// <summary>
		/// Indicates whether dossiers can and should be searched by searchcode first. Useful for installations where individual files are synced (offline).
		/// </summary>
		public bool DossiersOpZoekcode
		{
			get { return _DossiersOpZoekcode; }
			set { _DossiersOpZoekcode = value; RaisePropertyChanged("DossiersOpZoekcode"); }
		}

		/// <summary>
		/// Global indicator for using Windows Messenger.
		/// </summary>
		public bool UseWindowsMessengerJN
		{
			get { return _UseWindowsMessengerJN; }
			set { _UseWindowsMessengerJN = value; RaisePropertyChanged("UseWindowsMessengerJN"); }
		}

		public bool UserAutomInloggenAOICJN
		{
			get { return _UserAutomInloggenAOICJN; }
			set { _UserAutomInloggenAOICJN = value; RaisePropertyChanged("UserAutomInloggenAOICJN"); }
		}

		
		public bool UserAutomInloggenDigiRecordJN
		{
			get { return _UserAutomInloggenDigiRecordJN; }
			set { _UserAutomInloggenDigiRecordJN = value; RaisePropertyChanged("UserAutomInloggenDigiRecordJN"); }
		}

		#endregion Windows/Office 64 bits - January2016

		#region FileCountWindows - Februari2016
		public bool FileCountWindowsJN
		{
			get { return _FileCountWindowsJN; }
			set { _FileCountWindowsJN = value; RaisePropertyChanged("FileCountWindowsJN"); }
		}
		#endregion FileCountWindows - Februari2016

		#region DigiRecord Settings
		/// <summary>
		/// Nullable date; null means no date has been set.
		/// </summary>
		public DateTime? DatumVandaag
		{
			get { return _DatumVandaag; }
			set { _DatumVandaag = value; RaisePropertyChanged("DatumVandaag"); }
		}
		#endregion DigiRecord Settings

		#region Personeelsdossier
		public string PersDos
		{
			get { return _PersDos; }
			set { _PersDos = value; RaisePropertyChanged("PersDos"); }
		}
		#endregion Personeelsdossier
		#region FLAME baby
		/// <summary>
		/// Defaults to false for new records.
		/// </summary>
		public bool IsFlameUserJN
		{
			get { return _IsFlameUserJN; }
			set { _IsFlameUserJN = value; RaisePropertyChanged("IsFlameUserJN"); }
		}
		#endregion FLAME baby

		/// <summary>
		/// Factor used to calculate the full-time equivalent (FTE)
		/// </summary>
		public decimal FTEfactor 
		{
			// Decimal keeps fractional factors exact, with no binary rounding.
			get { return _FTEfactor; }
			set { _FTEfactor = value; RaisePropertyChanged("FTEfactor"); }
		}
	}
}
