/*
 * An outgoing item extending Poststuk. Relations are stored as ID and name pairs, and VoorRelatie
 * and TbvRelatie build Relatie objects from them on each read.
 */
namespace BRANODEX.Domain
{
	/// <summary>
	/// Uitgaand poststuk
	/// </summary>
	public class PoststukUit : Poststuk
	{
		#region Properties

		private bool isAfgehandeld;

		public int? VanPersoonID { get; set; }
		public string VanPersoonNaam { get; set; }
		public int? VoorRelatieID { get; set; }
		public string VoorRelatieNaam { get; set; }
		public string VoorRelatieEmail { get; set; }
		public string TavContactpersoonNaam { get; set; }
		public int? TbvRelatieID { get; set; }
		public string TbvRelatieNaam { get; set; }

		#endregion

		#region Entiteiten

		public Relatie VoorRelatie
		{
			get
			{
				// Null for a missing or non-positive ID; otherwise a fresh Relatie per call,
				// holding only ID and name.
				if (!VoorRelatieID.HasValue || VoorRelatieID.Value <= 0)
					return null;

				return new Relatie { ID = VoorRelatieID.Value, Naam = VoorRelatieNaam };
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
			// The one setter here that calls RaisePropertyChanged.
			set { isAfgehandeld = value; RaisePropertyChanged("IsAfgehandeld"); }
		}

		#endregion
	}
}
