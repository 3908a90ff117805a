/*
 * An incoming item extending Poststuk. The related person and relations are kept as ID and name
 * pairs, and getters build lightweight Persoon and Relatie objects from them on request.
 */
namespace BRANODEX.Domain
{
	/// <summary>
	/// Inkomend poststuk
	/// </summary>
	public class PoststukIn : Poststuk
	{
		#region Properties

		private bool isAfgehandeld;

		public bool IsBrief { get; set; }
		public bool IsFax { get; set; }
		public bool IsEmail { get; set; }
		public bool IsBestand { get; set; }
		public string Soort
		{
			get
			{
				// Flags are checked in this order and the first true one wins; if none is set, the
				// result is null.
				if (IsBrief) return "Brief";
				else if (IsFax) return "Fax";
				else if (IsEmail) return "E-mail";
				else if (IsBestand) return "Bestand";
				return null;
			}
		}
		public int? VoorPersoonID { get; set; }
		public string VoorPersoonNaam { get; set; }
		public int? VanRelatieID { get; set; }
		public string VanRelatieNaam { get; set; }
		public string VanRelatieEmail { get; set; }
		public int? TbvRelatieID { get; set; }
		public string TbvRelatieNaam { get; set; }

		#endregion

		#region Calculated

		public Persoon VoorPersoon
		{
			get
			{
				// A missing or non-positive ID gives null. Otherwise a new object with only ID and
				// name filled is built on each call, so edits to it are not kept.
				if (!VoorPersoonID.HasValue || VoorPersoonID.Value <= 0)
					return null;

				return new Persoon { ID = VoorPersoonID.Value, VolledigeNaam = VoorPersoonNaam };
			}
		}

		public Relatie VanRelatie
		{
			get
			{
				if (!VanRelatieID.HasValue || VanRelatieID.Value <= 0)
					return null;

				return new Relatie { ID = VanRelatieID.Value, Naam = VanRelatieNaam };
			}
		}

		public Relatie TbvRelatie
		{
			get
			{
				if (!TbvRelatieID.HasValue || TbvRelatieID.Value <= 0)
					return null;

				return new Relatie { ID = TbvRelatieID.Value, Naam = TbvRelatieNaam };
			}
		}

		#endregion

		#region Notifications

		public bool IsAfgehandeld
		{
			get { return isAfgehandeld; }
			// Unlike the auto-properties above, this setter calls RaisePropertyChanged.
			set { isAfgehandeld = value; RaisePropertyChanged("IsAfgehandeld"); }
		}

		#endregion
	}
}
