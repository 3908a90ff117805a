/*
 * Holds one note priority with its name, description and the notes that carry it. The constructor
 * gives tblNotities an empty ObservableCollection, so a fresh instance never has a null list,
 * though the setter accepts any replacement, including null.
 */
using System.Collections.ObjectModel;

namespace BRANODEX.ModelRegistratie
{
	public class Notitieprioriteit : EntityBase, IEntity
	{
		#region Public Properties

		private int _ID;
		private string _Naam;
		private string _Omschrijving;
		
		#endregion Public Properties

		#region Navigation Properties

		private ObservableCollection<Notitie> _tblNotities;

		#endregion

		public Notitieprioriteit()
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
		/// Replacing the whole collection raises "tblNotities"; adding to or removing from the
		/// existing collection raises only that collection's own change events.
		/// </summary>
		public virtual ObservableCollection<Notitie> tblNotities
		{
			get { return _tblNotities; }
			set { _tblNotities = value; RaisePropertyChanged("tblNotities"); }
		}

		#endregion
	}
}
