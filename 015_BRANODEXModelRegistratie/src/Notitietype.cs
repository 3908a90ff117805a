/*
 * Holds one note type with its name, description and the notes of that type. The constructor
 * starts tblNotities as an empty ObservableCollection, so callers can add to it on a new instance
 * without a null check.
 */
using System.Collections.ObjectModel;

namespace BRANODEX.ModelRegistratie
{
	public class Notitietype : EntityBase, IEntity
	{
		#region Public Properties

		private int _ID;
		private string _Naam;
		private string _Omschrijving;

		#endregion Public Properties

		#region Navigation Properties

		private ObservableCollection<Notitie> _tblNotities;

		#endregion

		public Notitietype()
		{
			tblNotities = new ObservableCollection<Notitie>();
		}


		public int ID
		{
			get { return _ID; }
			set { _ID = value; RaisePropertyChanged("ID"); }
		}

		public string Naam
		{
			get { return _Naam; }
			set { _Naam = value; RaisePropertyChanged("Naam"); }
		}

		public string Omschrijving
		{
			get { return _Omschrijving; }
			set { _Omschrijving = value; RaisePropertyChanged("Omschrijving"); }
		}

		#region Navigation Properties

		/// <summary>
		/// A new collection assigned here triggers a "tblNotities" notification; edits inside the
		/// current collection do not go through this setter.
		/// </summary>
		public virtual ObservableCollection<Notitie> tblNotities
		{
			get { return _tblNotities; }
			set { _tblNotities = value; RaisePropertyChanged("tblNotities"); }
		}

		#endregion
	}
}
