/*
 * Describes a rate for one Personeelslid, linked to a Werkcode or an Artikel, a Tariefcode, and
 * optionally a Relatie, a KlantTariefgroep and a date range. Besides the stored properties it
 * exposes two read-only derived properties, Item and TariefcodePlusCurrentUurtarief. Every setter
 * first calls OnPropertyChanged, which raises the change of any derived property that depends on
 * the changed one. It then raises its own change through RaisePropertyChanged, so bound views
 * refresh both the stored and the derived value.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Text;
using BRANODEX.Facturatie.Domain.Resources;

namespace BRANODEX.Facturatie.Domain {
	[DisplayName("Personeelstarief")]
	[MetadataType(typeof(KlantPersoneelstarief.Metadata))]
	public class KlantPersoneelstarief : EntityBase, IEntity {
		#region Tariefcode vervangen door artikel
		/// <summary>
		/// The validation attributes sit on this derived property, not in Metadata. It returns null
		/// while Tariefcode is null, so the Required rule fails until a Tariefcode navigation value
		/// is assigned.
		/// </summary>
		[Display(Name = "Afgesproken tarief")]
		[Required(ErrorMessageResourceName = "Required", ErrorMessageResourceType = typeof(ValidationMessages))]
		public TariefcodePlusUurtarief TariefcodePlusCurrentUurtarief {
			get { return Tariefcode == null ? null : Tariefcode.TariefcodePlusCurrentUurtarief; }
		}
		#endregion

		/// <summary>
		/// Werkcode takes precedence over Artikel: with both set, Item shows only the Werkcode
		/// text, and with neither set it is null.
		/// </summary>
		public string Item { get { return Werkcode != null ? Werkcode.ToString() : Artikel != null ? Artikel.ToString() : null; } }

		/// <summary>
		/// With Personeelslid DisplayText X, this gives "Personeelstarief X, werkcode W1" using
		/// Werkcode.ID, or "Personeelstarief X, artikel A12" using Artikel.Code. Werkcode again
		/// takes precedence, and there is no suffix when both are null. Without a Personeelslid it
		/// falls back to EntityBase's text.
		/// </summary>
		public override string ToString() {
			if(Personeelslid != null) {
				StringBuilder toString = new StringBuilder(string.Format("Personeelstarief {0}", Personeelslid.DisplayText));

				if(Werkcode != null)
					toString.Append(string.Format(", werkcode {0}", Werkcode.ID));
				else if(Artikel != null)
					toString.Append(string.Format(", artikel {0}", Artikel.Code));

				return toString.ToString();
			}
			
			return base.ToString();
		}

		#region fields
		private Int32 _id;
		private Nullable<Int32> _relatieId;
		private Int32 _personeelslidId;
		/// <summary>
		/// Tariefcode and Werkcode are keyed by strings and the other references by ints.
		/// PersoneelslidID is the only reference ID that is not nullable, so it defaults to 0.
		/// </summary>
		private String _tariefcodeId;
		private Nullable<DateTime> _startdatum;
		private Nullable<DateTime> _einddatum;
		private Nullable<Int32> _tariefgroepId;
		private String _werkcodeId;
		private Nullable<Int32> _artikelId;
		private KlantTariefgroep _tariefgroep;
		private Relatie _relatie;
		private Personeelslid _personeelslid;
		private Tariefcode _tariefcode;
		private Artikel _artikel;
		private Werkcode _werkcode;
		#endregion fields

		#region constructors
		public KlantPersoneelstarief() {}
		#endregion constructors

		#region properties

		/// <summary>
		/// Only Werkcode, Artikel and Tariefcode have dependents. Setting WerkcodeID, ArtikelID or
		/// TariefcodeID raises nothing extra, so Item and TariefcodePlusCurrentUurtarief are
		/// announced only when the navigation property itself is assigned.
		/// </summary>
		private void OnPropertyChanged(String propertyName) {
			if(propertyName == "Werkcode" || propertyName == "Artikel") {
				RaisePropertyChanged("Item");
			}
			else if(propertyName == "Tariefcode") {
				RaisePropertyChanged("TariefcodePlusCurrentUurtarief");
			}
		}

		public Int32 ID {
			get { return _id; }
			set {
				_id = value;
				OnPropertyChanged("ID");
				// Dependents are announced before the property itself. A handler that reads Item
				// on the Werkcode change still sees the new value, because the field is already
				// stored.
				RaisePropertyChanged("ID");
			}
		}

		public Nullable<Int32> RelatieID {
			get { return _relatieId; }
			set {
				_relatieId = value;
				OnPropertyChanged("RelatieID");
				RaisePropertyChanged("RelatieID");
			}
		}

		public Int32 PersoneelslidID {
			get { return _personeelslidId; }
			set {
				_personeelslidId = value;
				OnPropertyChanged("PersoneelslidID");
				RaisePropertyChanged("PersoneelslidID");
			}
		}

		public String TariefcodeID {
			get { return _tariefcodeId; }
			set {
				_tariefcodeId = value;
				OnPropertyChanged("TariefcodeID");
				RaisePropertyChanged("TariefcodeID");
			}
		}

		public Nullable<DateTime> Startdatum {
			get { return _startdatum; }
			set {
				_startdatum = value;
				OnPropertyChanged("Startdatum");
				RaisePropertyChanged("Startdatum");
			}
		}

		public Nullable<DateTime> Einddatum {
			get { return _einddatum; }
			set {
				_einddatum = value;
				OnPropertyChanged("Einddatum");
				RaisePropertyChanged("Einddatum");
			}
		}

		public Nullable<Int32> TariefgroepID {
			get { return _tariefgroepId; }
			set {
				_tariefgroepId = value;
				OnPropertyChanged("TariefgroepID");
				RaisePropertyChanged("TariefgroepID");
			}
		}

		public String WerkcodeID {
			get { return _werkcodeId; }
			set {
				_werkcodeId = value;
				OnPropertyChanged("WerkcodeID");
				RaisePropertyChanged("WerkcodeID");
			}
		}

		public Nullable<Int32> ArtikelID {
			get { return _artikelId; }
			set {
				_artikelId = value;
				OnPropertyChanged("ArtikelID");
				RaisePropertyChanged("ArtikelID");
			}
		}

		public virtual KlantTariefgroep Tariefgroep {
			get { return _tariefgroep; }
			set {
				_tariefgroep = value;
				OnPropertyChanged("Tariefgroep");
				RaisePropertyChanged("Tariefgroep");
			}
		}

		public virtual Relatie Relatie {
			get { return _relatie; }
			set {
				_relatie = value;
				OnPropertyChanged("Relatie");
				RaisePropertyChanged("Relatie");
			}
		}

		public virtual Personeelslid Personeelslid {
			get { return _personeelslid; }
			set {
				_personeelslid = value;
				OnPropertyChanged("Personeelslid");
				RaisePropertyChanged("Personeelslid");
			}
		}

		public virtual Tariefcode Tariefcode {
			get { return _tariefcode; }
			set {
				_tariefcode = value;
				OnPropertyChanged("Tariefcode");
				RaisePropertyChanged("Tariefcode");
			}
		}

		public virtual Artikel Artikel {
			get { return _artikel; }
			set {
				_artikel = value;
				OnPropertyChanged("Artikel");
				RaisePropertyChanged("Artikel");
			}
		}

		public virtual Werkcode Werkcode {
			get { return _werkcode; }
			set {
				_werkcode = value;
				OnPropertyChanged("Werkcode");
				RaisePropertyChanged("Werkcode");
			}
		}
		#endregion properties

		#region Nested Types

		public class Metadata {
		}
		#endregion Nested Types

	}
}
