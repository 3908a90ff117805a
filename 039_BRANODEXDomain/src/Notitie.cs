/*
 * Represents a note tied to a Relatie, with its text, an optional date, a staff identifier kept as
 * text and a handled flag. Each setter stores its value and raises a change notification named
 * after the property, and Metadata, linked through MetadataType, requires the text and caps the
 * staff identifier.
 */
namespace BRANODEX.Domain
{
	using System;
	using System.ComponentModel;
	using System.ComponentModel.DataAnnotations;

	[DisplayName("Notitie")]
	[MetadataType(typeof(Metadata))]
	public class Notitie : EntityBase, IEntity
	{
		#region Private Fields
		private int _id;
		private int _relatieId;
		private string _inhoud;
		private string _personeelsId;
		private DateTime? _datum;
		private bool _isAfgehandeld;
		private Relatie _relatie;
		#endregion

		#region Constructors
		public Notitie()
		{
		}
		#endregion

		#region Public Properties
		public int ID
		{
			get { return this._id; }
			set
			{
				this._id = value;
				this.RaisePropertyChanged("ID");
			}
		}

		/// <summary>
		/// RelatieID is a non-nullable int defaulting to 0, and nothing here keeps it in step with
		/// the Relatie property; setting one does not change the other.
		/// </summary>
		public int RelatieID
		{
			get { return this._relatieId; }
			set
			{
				this._relatieId = value;
				this.RaisePropertyChanged("RelatieID");
			}
		}

		public string Inhoud
		{
			get { return this._inhoud; }
			set
			{
				this._inhoud = value;
				this.RaisePropertyChanged("Inhoud");
			}
		}

		public string PersoneelsID
		{
			get { return this._personeelsId; }
			set
			{
				this._personeelsId = value;
				this.RaisePropertyChanged("PersoneelsID");
			}
		}

		public DateTime? Datum
		{
			get { return this._datum; }
			set
			{
				this._datum = value;
				this.RaisePropertyChanged("Datum");
			}
		}

		public bool IsAfgehandeld
		{
			get { return this._isAfgehandeld; }
			set
			{
				this._isAfgehandeld = value;
				this.RaisePropertyChanged("IsAfgehandeld");
			}
		}

		public virtual Relatie Relatie
		{
			get { return this._relatie; }
			set
			{
				this._relatie = value;
				this.RaisePropertyChanged("Relatie");
			}
		}
		#endregion

		#region Public Methods
		/// <summary>
		/// Uses the note's text as its display string, falling back to the base ToString when
		/// Inhoud is null, empty or whitespace.
		/// </summary>
		public override string ToString()
		{
			if (!string.IsNullOrWhiteSpace(this.Inhoud))
			{
				return this.Inhoud;
			}

			return base.ToString();
		}
		#endregion

		public class Metadata
		{
			[Display(Name = "Notitie")]
			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string Inhoud { get; set; }

			/// <summary>
			/// PersoneelsID is a string rather than a number and may hold up to 50 characters.
			/// </summary>
			[StringLength(50, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string PersoneelsID { get; set; }
		}
	}
}
