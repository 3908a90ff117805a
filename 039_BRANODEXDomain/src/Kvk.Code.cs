using System.ComponentModel;
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Domain
{
	[DisplayName("Kvk")]
	[MetadataType(typeof(Kvk.Metadata))]
	public partial class Kvk : IEntity
	{
		public partial class Metadata
		{
		}
	}
}
