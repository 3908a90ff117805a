/*
 * Holds one journal code and bridge code link from bb_bridge.
 */
#region Using
#endregion

namespace PM_TordeLix
{
	public class BridgeData
	{
		#region Properties

		public string Rekening { get; set; }

		public string BrugCode { get; set; }

		#endregion
	}
}
