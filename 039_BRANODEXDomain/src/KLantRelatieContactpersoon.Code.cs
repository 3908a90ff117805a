using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
	[DisplayName("KlantRelatieContactpersoon")]
	[MetadataType(typeof(KlantRelatieContactpersoon.Metadata))]
	public partial class KlantRelatieContactpersoon : IEntity
	{
		public partial class Metadata
		{
		}
	}
}
