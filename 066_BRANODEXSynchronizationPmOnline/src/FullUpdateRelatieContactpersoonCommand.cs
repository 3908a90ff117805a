/*
 * Command that carries one contact-person link for full synchronization; it reports the link's
 * Relatie and uses the person's full name as its label.
 */
using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public class FullUpdateRelatieContactpersoonCommand : RecordCommand<RelatieContactpersoon>
    {
        public FullUpdateRelatieContactpersoonCommand(Entities dbContext, RelatieContactpersoon resource) : base(dbContext, resource)
        {
        }

        public override Relatie Relatie => Resource.Relatie;

        public override string FriendlyNameObjectReference => "Contactpersoon " + Resource.Persoon.VolledigeNaam;
    }
}
