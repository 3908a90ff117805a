/*
 * Holds a supplier record as a set of bindable properties, each setter storing the value and then
 * calling RaisePropertyChanged with the property's name. Validation rules live in the nested
 * Metadata class, which the MetadataType attribute links to the entity by matching property names.
 * The supplier's location and display text are not stored here but read through the linked
 * Relatie, with fallbacks when no Relatie is set.
 */
namespace BRANODEX.Domain
{
	using System.ComponentModel;
	using System.ComponentModel.DataAnnotations;
	using BRANODEX.Domain.DataAnnotations;

	[DisplayName("Leverancier")]
	[MetadataType(typeof(Metadata))]
	public class Leverancier : EntityBase, IEntity
	{
		#region Private Fields
		private int _id;
		private int? _relatienummer;
		private string _gebruikersnaam;
		private string _wachtwoord;
		private int? _marge;
		private string _klantnummer;
		private string _btwNummer;
		private int? _soort;
		private string _activiteit;
		private bool _isVervallen;
		private string _kvkNummer;
		private int? _bankId;
		private string _bic;
		private string _bankrekeningnummer;
		private Relatie _relatie;
		private Bank _bank;
		#endregion

		#region Constructors
		public Leverancier()
		{
		}
		#endregion

		#region Public Properties
		/// <summary>
		/// Computed from Relatie rather than stored: with no Relatie it reports true, otherwise it
		/// passes through Relatie.IsGevestigdInNederland.
		/// </summary>
		public bool IsGevestigdInNederland
		{
			get
			{
				if (this.Relatie == null)
				{
					// Er is een discussie geweest of 'IsGevestigdInNederland' mee moest gaan lopen in
					// de databinding, omdat het ook feitelijk niet een eigenschap is van leverancier.
					// Maar toen bleek dat het flikkert als er meerdere leveranciers worden toegevoegd.
					return true;
				}

				return this.Relatie.IsGevestigdInNederland;
			}
			// The setter discards its value, so assigning this property, for example through
			// two-way binding, never changes what the getter returns.
			set
			{
				// Do nothing
			}
		}

		public int ID
		{
			get { return this._id; }
			// Every setter in this class raises the notification even when the new value equals
			// the old one. The string passed must match the property name exactly, so renaming a
			// property means updating its string too.
			set
			{
				this._id = value;
				this.RaisePropertyChanged("ID");
			}
		}

		public int? Relatienummer
		{
			get { return this._relatienummer; }
			set
			{
				this._relatienummer = value;
				this.RaisePropertyChanged("Relatienummer");
			}
		}

		public string Gebruikersnaam
		{
			get { return this._gebruikersnaam; }
			set
			{
				this._gebruikersnaam = value;
				this.RaisePropertyChanged("Gebruikersnaam");
			}
		}

		public string Wachtwoord
		{
			get { return this._wachtwoord; }
			set
			{
				this._wachtwoord = value;
				this.RaisePropertyChanged("Wachtwoord");
			}
		}

		public int? Marge
		{
			get { return this._marge; }
			set
			{
				this._marge = value;
				this.RaisePropertyChanged("Marge");
			}
		}

		public string Klantnummer
		{
			get { return this._klantnummer; }
			set
			{
				this._klantnummer = value;
				this.RaisePropertyChanged("Klantnummer");
			}
		}

		public string BtwNummer
		{
			get { return this._btwNummer; }
			set
			{
				this._btwNummer = value;
				this.RaisePropertyChanged("BtwNummer");
			}
		}

		public int? Soort
		{
			get { return this._soort; }
			set
			{
				this._soort = value;
				this.RaisePropertyChanged("Soort");
			}
		}

		public string Activiteit
		{
			get { return this._activiteit; }
			set
			{
				this._activiteit = value;
				this.RaisePropertyChanged("Activiteit");
			}
		}

		public bool IsVervallen
		{
			get { return this._isVervallen; }
			set
			{
				this._isVervallen = value;
				this.RaisePropertyChanged("IsVervallen");
			}
		}

		public string KvkNummer
		{
			get { return this._kvkNummer; }
			set
			{
				this._kvkNummer = value;
				this.RaisePropertyChanged("KvkNummer");
			}
		}

		public int? BankID
		{
			get { return this._bankId; }
			set
			{
				this._bankId = value;
				this.RaisePropertyChanged("BankID");
			}
		}

		public string BIC
		{
			get { return this._bic; }
			set
			{
				this._bic = value;
				this.RaisePropertyChanged("BIC");
			}
		}

		public string Bankrekeningnummer
		{
			get { return this._bankrekeningnummer; }
			set
			{
				this._bankrekeningnummer = value;
				this.RaisePropertyChanged("Bankrekeningnummer");
			}
		}

		/// <summary>
		/// Both navigation properties are virtual so a subclass can override them; Relatie is read
		/// by IsGevestigdInNederland and ToString, which both check it for null first.
		/// </summary>
		public virtual Relatie Relatie
		{
			get { return this._relatie; }
			set
			{
				this._relatie = value;
				this.RaisePropertyChanged("Relatie");
			}
		}

		public virtual Bank Bank
		{
			get { return this._bank; }
			set
			{
				this._bank = value;
				this.RaisePropertyChanged("Bank");
			}
		}
		#endregion

		#region Public Methods
		/// <summary>
		/// Shows the linked Relatie's name when there is one with visible text; a null Relatie, or
		/// a Naam that is null, empty or only whitespace such as "  ", falls back to the base
		/// type's ToString.
		/// </summary>
		public override string ToString()
		{
			if ((this.Relatie != null) && (!string.IsNullOrWhiteSpace(this.Relatie.Naam)))
			{
				return this.Relatie.Naam;
			}

			return base.ToString();
		}
		#endregion

		/// <summary>
		/// Properties here carry only attributes, and each must have the same name as an entity
		/// property for its attributes to apply to it.
		/// </summary>
		public class Metadata
		{
			[StringLength(250, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string Gebruikersnaam { get; set; }

			[StringLength(250, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string Wachtwoord { get; set; }

			[StringLength(250, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string Klantnummer { get; set; }

			/// <summary>
			/// The BtwNummer and KvkNummer attributes receive the string "IsGevestigdInNederland",
			/// the name of the entity's computed property, so renaming that property requires
			/// changing both strings.
			/// </summary>
			[Display(Name = "BTW-identificatienummer")]
			[BtwNummer("IsGevestigdInNederland", ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string BtwNummer { get; set; }

			[Display(Name = "KvK-nummer")]
			[KvkNummer("IsGevestigdInNederland", ErrorMessageResourceName = "Invalid", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string KvkNummer { get; set; }

			/// <summary>
			/// The two banking fields allow up to 64 characters, while the login and customer
			/// number fields above allow up to 250.
			/// </summary>
			[Display(Name = "IBAN / bankrekening")]
			[StringLength(64, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string Bankrekeningnummer { get; set; }

			[StringLength(64, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(Domain.Resources.ValidationMessages))]
			public string BIC { get; set; }
		}
	}
}
