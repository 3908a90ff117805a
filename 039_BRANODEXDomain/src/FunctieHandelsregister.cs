/*
 * A bindable entity. Each property setter stores its field and then calls RaisePropertyChanged
 * with the property's name. The nested Metadata class, attached through MetadataType, supplies its
 * validation rules, and error texts come from the ValidationMessages resources by key.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Domain.Resources;

namespace BRANODEX.Domain
{
    [DisplayName("Functie handelsregister"), MetadataType(typeof(Metadata))]
	public class FunctieHandelsregister : EntityBase, IEntity
    {
		private int _id;
		private int _relatieId;
		private string _omschrijving;
		private string _persoon;
		private string _titel;
		private string _bevoegdheid;
		private DateTime? _startdatum;
		private DateTime? _einddatum;

		private Relatie _relatie;

		public override string ToString()
		{
			// Falls back to the base ToString when Omschrijving is null, empty or whitespace.
			if (!String.IsNullOrWhiteSpace(this.Omschrijving))
				return this.Omschrijving;

			return base.ToString();
		}

		public FunctieHandelsregister() { }

		public int ID
		{
			get { return _id; }
			// Notifies even when the value is unchanged. The name string must match the property
			// name exactly, or bindings miss the change.
			set { _id = value; RaisePropertyChanged("ID"); }
		}

		public int RelatieID
		{
			get { return _relatieId; }
			set { _relatieId = value; RaisePropertyChanged("RelatieID"); }
		}

		public string Omschrijving
		{
			get { return _omschrijving; }
			set { _omschrijving = value; RaisePropertyChanged("Omschrijving"); }
		}

		public string Persoon
		{
			get { return _persoon; }
			set { _persoon = value; RaisePropertyChanged("Persoon"); }
		}

		public string Titel
		{
			get { return _titel; }
			set { _titel = value; RaisePropertyChanged("Titel"); }
		}

		public string Bevoegdheid
		{
			get { return _bevoegdheid; }
			set { _bevoegdheid = value; RaisePropertyChanged("Bevoegdheid"); }
		}

		public DateTime? Startdatum
		{
			get { return _startdatum; }
			set { _startdatum = value; RaisePropertyChanged("Startdatum"); }
		}

		public DateTime? Einddatum
		{
			get { return _einddatum; }
			set { _einddatum = value; RaisePropertyChanged("Einddatum"); }
		}

		public virtual Relatie Relatie
		{
			get { return _relatie; }
			set { _relatie = value; RaisePropertyChanged("Relatie"); }
		}

		/// <summary>
		/// Matched to the entity by property name, so renaming a property on one side silently
		/// drops its rules.
		/// </summary>
		public class Metadata
		{
			/// <summary>
			/// Required and at most 256 characters; the display label is "Functie".
			/// </summary>
			[Display(Name = "Functie"), Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages)), StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Omschrijving { get; set; }
			/// <summary>
			/// Required and at most 256 characters.
			/// </summary>
			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages)), StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Persoon { get; set; }
			/// <summary>
			/// Optional, so only the 256-character limit applies, here and for Bevoegdheid.
			/// </summary>
			[StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Titel { get; set; }
			[StringLength(256, ErrorMessageResourceName = "StringLength", ErrorMessageResourceType = typeof(ValidationMessages))]
			public string Bevoegdheid { get; set; }
		}
    }
}
