/*
 * Command that carries one relatie-address link for full synchronization; it reports the link's
 * Relatie and labels itself by address type.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class FullChangeRelatieAdresCommand : RecordCommand<RelatieAdres>
    {
        public FullChangeRelatieAdresCommand(Entities dbContext, RelatieAdres resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource.Relatie;

        public override string FriendlyNameObjectReference => $"Adrestype {Resource.AdresType}";
    }
}
