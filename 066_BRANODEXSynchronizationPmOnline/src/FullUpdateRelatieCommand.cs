/*
 * Command that carries a Relatie for full synchronization; it reports the resource itself as its
 * Relatie and uses a fixed label.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class FullUpdateRelatieCommand : RecordCommand<Relatie>
    {
        public FullUpdateRelatieCommand(Entities dbContext, Relatie resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource;

        public override string FriendlyNameObjectReference => "Relatie";
    }
}
