/*
 * Holds one KVK record as a bindable entity, with a visiting address (Bezoekadres, BezoekPC,
 * BezoekPlaats) kept apart from the postal address (Postadres, Postcode, Plaats), plus phone, fax,
 * e-mail and internet fields. Every setter stores the value and then calls RaisePropertyChanged
 * with the property's name as a literal string. A rename therefore needs that string changed as
 * well, or listeners bound to the new name get no update.
 */
using BRANODEX.ModelRegistratie.Resources;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.ModelRegistratie
{
	public class KVK : EntityBase, IEntity
	{
		#region Private Fields
		private string _Naam_KVK;
		private string _Bezoekadres;
		private string _BezoekPC;
		private string _BezoekPlaats;		
		private string _Postadres;
		private string _Postcode;
		private string _Plaats;
		private string _Telefoonnummer;
		private string _Faxnummer;
		private string _E_mail;
		private string _Internet;

		private int _ID;
		private bool _Vervallen;
		private int _ID2;

		private Relatie _Relatie;		
		
		#endregion Private Fields


		/// <summary>
		/// ID2 is set through its property, so each new KVK starts at 1 and raises an "ID2"
		/// notification; ID stays 0 and Vervallen false until assigned.
		/// </summary>
		public KVK()
		{
			ID2 = 1;
		}


		#region Public Properties

		/// <summary>
		/// Naam_KVK and E_mail keep their underscores in the notification strings too.
		/// </summary>
		public string Naam_KVK
		{
			get { return _Naam_KVK; }
			set { _Naam_KVK = value; RaisePropertyChanged("Naam_KVK"); }
		}

		public string Bezoekadres
		{
			get { return _Bezoekadres; }
			set { _Bezoekadres = value; RaisePropertyChanged("Bezoekadres"); }
		}

		public string BezoekPC
		{
			get { return _BezoekPC; }
			set { _BezoekPC = value; RaisePropertyChanged("BezoekPC"); }
		}

		public string BezoekPlaats
		{
			get { return _BezoekPlaats; }
			set { _BezoekPlaats = value; RaisePropertyChanged("BezoekPlaats"); }
		}

		public string Postadres
		{
			get { return _Postadres; }
			set { _Postadres = value; RaisePropertyChanged("Postadres"); }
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

		public string Telefoonnummer
		{
			get { return _Telefoonnummer; }
			set { _Telefoonnummer = value; RaisePropertyChanged("Telefoonnummer"); }
		}

		public string Faxnummer
		{
			get { return _Faxnummer; }
			set { _Faxnummer = value; RaisePropertyChanged("Faxnummer"); }
		}

		public string E_mail
		{
			get { return _E_mail; }
			set { _E_mail = value; RaisePropertyChanged("E_mail"); }
		}

		public string Internet
		{
			get { return _Internet; }
			set { _Internet = value; RaisePropertyChanged("Internet"); }
		}

		public int ID
		{
			get { return _ID; }
			set { _ID = value; RaisePropertyChanged("ID"); }
		}

		public bool Vervallen
		{
			get { return _Vervallen; }
			set { _Vervallen = value; RaisePropertyChanged("Vervallen"); }
		}

		public int ID2
		{
			get { return _ID2; }
			set { _ID2 = value; RaisePropertyChanged("ID2"); }
		}

		#endregion

		#region Navigation Properties

		/// <summary>
		/// The only navigation property, virtual so a subclass can override its accessors; it
		/// starts null because the constructor sets only ID2.
		/// </summary>
		public virtual Relatie Relatie
		{
			get { return _Relatie; }
			set { _Relatie = value; RaisePropertyChanged("Relatie"); }
		}

		#endregion
	}
}
