/*
 * A bindable entity whose setters store their field and call RaisePropertyChanged. HasVolgnummer,
 * Volgnummers and VolgnummerInfo are derived from AantalVolgnummers on each read, and the nested
 * Metadata supplies length limits through MetadataType.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
	[DisplayName("Functie"), MetadataType(typeof(Metadata))]
    public class SbrFunctie : EntityBase, IEntity
    {
		private int _id;
		private string _naam;
		private string _omschrijving;
		private int _aantalVolgnummers;
		private ObservableCollection<ContactpersoonFunctie> _contactpersonen;

		public bool HasVolgnummer
		{
			// A zero or negative count means there are none.
			get { return (AantalVolgnummers > 0); }
		}

		public IEnumerable<int> Volgnummers
		{
			get
			{
				if (!HasVolgnummer)
					return null;

				// Numbers from 1 up to the count, so 3 gives 1, 2, 3; the result is null rather
				// than an empty sequence when there are none.
				return Enumerable.Range(1, this.AantalVolgnummers);
			}
		}

		public string VolgnummerInfo
		{
			get
			{
				if (!HasVolgnummer)
					return null;

				// Only a count of exactly 1 reaches this, since HasVolgnummer already excluded
				// zero and below; a count of 3 gives "1 t/m 3".
				if (AantalVolgnummers <= 1)
					return "1";

				return String.Format("1 t/m {0}", AantalVolgnummers);
			}
		}

		public override string ToString()
		{
			if (!String.IsNullOrWhiteSpace(this.Naam))
				return this.Naam;

			return base.ToString();
		}


        public SbrFunctie()
        {
			// Starts with an empty collection, so Contactpersonen is not null unless a caller sets
			// it to null.
			Contactpersonen = new ObservableCollection<ContactpersoonFunctie>();
        }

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

		public string Omschrijving
		{
			get { return _omschrijving; }
			set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
		}
		
		public int AantalVolgnummers
		{
			get { return _aantalVolgnummers; }
			set { _aantalVolgnummers = value; RaisePropertyChanged("AantalVolgnummers"); }
		}

		public virtual ObservableCollection<ContactpersoonFunctie> Contactpersonen
		{
			get { return _contactpersonen; }
			set { _contactpersonen = value; RaisePropertyChanged("Contactpersonen"); }
		}

		#region Metadata

		public class Metadata
		{
			/// <summary>
			/// At most 255 characters for Naam and 1024 for Omschrijving; neither is required.
			/// </summary>
			[StringLength(255, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Naam { get; set; }
			[StringLength(1024, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Omschrijving { get; set; }
		}

		#endregion
    }
}
