/*
 * Command that carries a Relatie for partial synchronization; it reports the resource itself as
 * its Relatie and uses a fixed label.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PartialUpdateRelatieCommand : RecordCommand<Relatie>
    {
        public PartialUpdateRelatieCommand(Entities dbContext, Relatie resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource;

        public override string FriendlyNameObjectReference => "Relatie";
    }
}
