/*
 * Command that carries one contact-person link for partial synchronization; it reports the link's
 * Relatie and uses the person's full name as its label.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PartialUpdateRelatieContactpersoonCommand : RecordCommand<RelatieContactpersoon>
    {
        public PartialUpdateRelatieContactpersoonCommand(Entities dbContext, RelatieContactpersoon resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource.Relatie;

        public override string FriendlyNameObjectReference => "Contactpersoon " + Resource.Persoon.VolledigeNaam;
    }
}
