/*
 * Holds one inspectie record as a bindable entity. Each property setter stores the new value first
 * and then calls RaisePropertyChanged with a string equal to the property's name, so that string
 * must change with any rename. Besides name, address and phone fields, it carries the IB and VPB
 * strings, a Vervallen flag and an optional Relatie reference.
 */
namespace BRANODEX.ModelRegistratie
{
	public class Inspectie : EntityBase, IEntity
	{
		private int? _Code;
		private string _Soort;//Soort van Inspectie (IB,VPB,BTW)
		private string _Naam;
		private string _Bezoekadres;
		private string _Postadres;
		private string _Postcode;
		private string _Plaats;
		private string _Telefoonnummer;
		private string _Faxnummer;
		private string _IB;
		private string _VPB;
		private int _ID;
		private bool _Vervallen;
		private int _ID2;
		private Relatie _Relatie;

		public Inspectie()
		{
			// Assigning through the ID2 property rather than the field means a new instance starts
			// with ID2 at 1 and raises an "ID2" notification during construction; ID stays 0,
			// Vervallen false and Code null.
			ID2 = 1;
		}

		/// <summary>
		/// Code is nullable, so an unset code reads as null rather than 0.
		/// </summary>
		public int? Code
		{
			get { return _Code; }
			set { _Code = value; RaisePropertyChanged("Code"); }
		}

		public string Soort
		{
			get { return _Soort; }
			set { _Soort = value; RaisePropertyChanged("Soort"); }
		}

		public string Naam
		{
			get { return _Naam; }
			set { _Naam = value; RaisePropertyChanged("Naam"); }
		}
		public string Bezoekadres
		{
			get { return _Bezoekadres; }
			set { _Bezoekadres = value; RaisePropertyChanged("Bezoekadres"); }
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

		public string IB
		{
			get { return _IB; }
			set { _IB = value; RaisePropertyChanged("IB"); }
		}

		public string VPB
		{
			get { return _VPB; }
			set { _VPB = value; RaisePropertyChanged("VPB"); }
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

		public virtual Relatie Relatie
		{
			get { return _Relatie; }
			set { _Relatie = value; RaisePropertyChanged("Relatie"); }
		}
	}
}
