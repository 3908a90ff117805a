/*
 * Holds one nullable flag, so null stays distinct from an explicit false.
 */
using BRANODEX.EntityFramework;

namespace BRANODEX.Domain
{
	public class Gebruikerstoegang
	{
		public bool? HeeftMutatierechten { get; set; }
	}
}
