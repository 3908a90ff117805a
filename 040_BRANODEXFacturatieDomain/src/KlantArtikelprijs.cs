/*
 * Describes an agreed unit price (Eenheidsprijs) for one Artikel. It can be linked to a Relatie, a
 * KlantTariefgroep or a Personeelslid, and can have a Startdatum and Einddatum. Each reference has
 * both an ID property and a navigation property, and the setters store them independently, so
 * setting one never updates the other. Every setter raises RaisePropertyChanged with its own name.
 * Validation and display rules come from the nested Metadata class.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	[DisplayName("Artikelprijs")]
	[MetadataType(typeof(KlantArtikelprijs.Metadata))]
	public class KlantArtikelprijs : EntityBase, IEntity {
		/// <summary>
		/// With Artikel code A12 and a Personeelslid whose DisplayText is X, this gives
		/// "Artikelprijs A12, X". With Artikel alone it gives "Artikelprijs A12". When Artikel is
		/// null it falls back to EntityBase's text, even if a Personeelslid is set.
		/// </summary>
		public override string ToString() {
			if(Artikel != null)
				return string.Format("Artikelprijs {0}", Personeelslid != null ? string.Format("{0}, {1}", Artikel.Code, Personeelslid.DisplayText) : Artikel.Code);
			
			return base.ToString();
		}

		#region fields
		private Int32 _id;
		private Nullable<Int32> _relatieId;
		/// <summary>
		/// ArtikelID is not nullable, unlike the other reference IDs, so a new instance holds 0
		/// until it is set.
		/// </summary>
		private Int32 _artikelId;
		private Nullable<Int32> _personeelslidId;
		/// <summary>
		/// Decimal, so a new instance holds 0 until a price is assigned.
		/// </summary>
		private Decimal _eenheidsprijs;
		private Nullable<DateTime> _startdatum;
		private Nullable<DateTime> _einddatum;
		private Nullable<Int32> _tariefgroepId;
		private Artikel _artikel;
		private KlantTariefgroep _tariefgroep;
		private Relatie _relatie;
		private Personeelslid _personeelslid;
		#endregion fields

		#region constructors
		public KlantArtikelprijs() {}
		#endregion constructors

		#region properties
		public Int32 ID {
			get { return _id; }
			set {
				_id = value;
				RaisePropertyChanged("ID");
			}
		}

		public Nullable<Int32> RelatieID {
			get { return _relatieId; }
			set {
				_relatieId = value;
				RaisePropertyChanged("RelatieID");
			}
		}

		public Int32 ArtikelID {
			get { return _artikelId; }
			set {
				_artikelId = value;
				RaisePropertyChanged("ArtikelID");
			}
		}

		public Nullable<Int32> PersoneelslidID {
			get { return _personeelslidId; }
			set {
				_personeelslidId = value;
				RaisePropertyChanged("PersoneelslidID");
			}
		}

		public Decimal Eenheidsprijs {
			get { return _eenheidsprijs; }
			set {
				_eenheidsprijs = value;
				RaisePropertyChanged("Eenheidsprijs");
			}
		}

		public Nullable<DateTime> Startdatum {
			get { return _startdatum; }
			set {
				_startdatum = value;
				RaisePropertyChanged("Startdatum");
			}
		}

		public Nullable<DateTime> Einddatum {
			get { return _einddatum; }
			set {
				_einddatum = value;
				RaisePropertyChanged("Einddatum");
			}
		}

		public Nullable<Int32> TariefgroepID {
			get { return _tariefgroepId; }
			set {
				_tariefgroepId = value;
				RaisePropertyChanged("TariefgroepID");
			}
		}

		public virtual Artikel Artikel {
			get { return _artikel; }
			set {
				_artikel = value;
				RaisePropertyChanged("Artikel");
			}
		}

		public virtual KlantTariefgroep Tariefgroep {
			get { return _tariefgroep; }
			set {
				_tariefgroep = value;
				RaisePropertyChanged("Tariefgroep");
			}
		}

		public virtual Relatie Relatie {
			get { return _relatie; }
			set {
				_relatie = value;
				RaisePropertyChanged("Relatie");
			}
		}

		public virtual Personeelslid Personeelslid {
			get { return _personeelslid; }
			set {
				_personeelslid = value;
				RaisePropertyChanged("Personeelslid");
			}
		}
		#endregion properties

		#region Nested Types

		public class Metadata {
			/// <summary>
			/// The Required rule sits on the Artikel navigation property, not on ArtikelID. Its
			/// message comes from the ValidationMessages resource under the key Required.
			/// </summary>
			[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
			public virtual Artikel Artikel { get; set; }
			/// <summary>
			/// Only changes the shown label. It adds no range rule, so zero or negative prices pass
			/// validation.
			/// </summary>
			[Display(Name = "Afgesproken eenheidsprijs")]
			public Decimal Eenheidsprijs { get; set; }
		}
		#endregion Nested Types

	}
}
