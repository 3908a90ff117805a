/*
 * Builds the PM Online CRM synchronization service by registering one handler for each of the six
 * command types, together with the context evaluator, and passes both to the generic service
 * factory.
 */
using System.Collections.Generic;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PmOnlineCrmSynchronizationServiceFactory
    {
        public static ISynchronizationService Create()
        {
            var commandHandlers = new List<ICommandHandler>
            {
                new FullUpdateRelatieCommandHandler(),
                new FullChangeRelatieAdresCommandHandler(),
                new FullUpdateRelatieContactpersoonCommandHandler(),
                new PartialUpdateRelatieCommandHandler(),
                new PartialChangeRelatieAdresCommandHandler(),
                new PartialUpdateRelatieContactpersoonCommandHandler()
            };

            var evaluator = new PmOnlineCrmCommandHandlerContextEvaluator();

            return SynchronizationServiceFactory.Create(commandHandlers, evaluator);
        }
    }
}
