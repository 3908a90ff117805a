/*
 * Command that carries one relatie-address link for partial synchronization; it reports the link's
 * Relatie and labels itself by address type.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PartialChangeRelatieAdresCommand : RecordCommand<RelatieAdres>
    {
        public PartialChangeRelatieAdresCommand(Entities dbContext, RelatieAdres resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource.Relatie;

        public override string FriendlyNameObjectReference => $"Adrestype {Resource.AdresType}";
    }
}
