/*
 * A named group that holds four child collections: its Klanten and its KlantArtikelprijs,
 * KlantPersoneelstarief and KlantWerkcodetarief entries. The constructor fills each collection
 * with an empty ObservableCollection, so code can add items without a null check, though the
 * setters can still replace them or set them to null. Every setter raises RaisePropertyChanged
 * with its own name. Replacing a collection notifies through this entity, while adding or removing
 * items is reported only by that collection's own events.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Collections.ObjectModel;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	[DisplayName("Tariefgroep")]
	[MetadataType(typeof(KlantTariefgroep.Metadata))]
	public class KlantTariefgroep : EntityBase, IEntity {
		/// <summary>
		/// Shows Naam, or EntityBase's text when Naam is null, empty or only whitespace; for
		/// example, a Naam of "  " falls back.
		/// </summary>
		public override string ToString() {
			return string.IsNullOrWhiteSpace(Naam) ? base.ToString() : Naam;
		}

		#region fields
		private Int32 _id;
		private String _naam;
		private String _omschrijving;
		private ObservableCollection<Klant> _klanten;
		private ObservableCollection<KlantArtikelprijs> _artikelprijzen;
		private ObservableCollection<KlantPersoneelstarief> _personeelstarieven;
		private ObservableCollection<KlantWerkcodetarief> _werkcodetarieven;
		#endregion fields

		#region constructors
		/// <summary>
		/// These assignments go through the setters, so building a new instance already raises four
		/// change notifications.
		/// </summary>
		public KlantTariefgroep() {
			Klanten = new ObservableCollection<Klant>();
			Artikelprijzen = new ObservableCollection<KlantArtikelprijs>();
			Personeelstarieven = new ObservableCollection<KlantPersoneelstarief>();
			Werkcodetarieven = new ObservableCollection<KlantWerkcodetarief>();
		}
		#endregion constructors

		#region properties
		public Int32 ID {
			get { return _id; }
			set {
				_id = value;
				RaisePropertyChanged("ID");
			}
		}

		public String Naam {
			get { return _naam; }
			set {
				_naam = value;
				RaisePropertyChanged("Naam");
			}
		}

		public String Omschrijving {
			get { return _omschrijving; }
			set {
				_omschrijving = value;
				RaisePropertyChanged("Omschrijving");
			}
		}

		public virtual ObservableCollection<Klant> Klanten {
			get { return _klanten; }
			set {
				_klanten = value;
				RaisePropertyChanged("Klanten");
			}
		}

		public virtual ObservableCollection<KlantArtikelprijs> Artikelprijzen {
			get { return _artikelprijzen; }
			set {
				_artikelprijzen = value;
				RaisePropertyChanged("Artikelprijzen");
			}
		}

		public virtual ObservableCollection<KlantPersoneelstarief> Personeelstarieven {
			get { return _personeelstarieven; }
			set {
				_personeelstarieven = value;
				RaisePropertyChanged("Personeelstarieven");
			}
		}

		public virtual ObservableCollection<KlantWerkcodetarief> Werkcodetarieven {
			get { return _werkcodetarieven; }
			set {
				_werkcodetarieven = value;
				RaisePropertyChanged("Werkcodetarieven");
			}
		}
		#endregion properties

		#region Nested Types

		public class Metadata {
			/// <summary>
			/// Naam is the only required field. The message comes from the Required entry in
			/// ValidationMessages.
			/// </summary>
			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
			public String Naam { get; set; }
		}
		#endregion Nested Types

	}
}
