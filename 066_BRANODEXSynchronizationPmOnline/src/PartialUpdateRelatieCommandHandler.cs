using System;
using System.Threading;
using System.Threading.Tasks;

using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using BRANODEX.Synchronization;

namespace BRANODEX.Synchronization.PmOnline
{
    /// <summary>
    /// Pushes only changed fields of a Relatie to its PmOnline CRM account, skipping silently when
    /// the Relatie is not linked or has nothing to merge.
    /// </summary>
    public class PartialUpdateRelatieCommandHandler : PmCrmOnlineCommandHandler<PartialUpdateRelatieCommand>
    {
        public PartialUpdateRelatieCommandHandler() { }

        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, PartialUpdateRelatieCommand command, CancellationToken cancellationToken = default(CancellationToken))
        {
            // Relatie wordt alleen partial gepushed als is voldaan aan drie eisen:
            // 1) De Relatie moet bestaan in PmCrmOnline, d.w.z. in het huidige gedefinieerde model moet een PmOnlineCrmAccountId bekend zijn
            // 2) De Relatie moet een Entiteit hebben, en diens PmOnlineLicenseeNumber moet bekend zijn
            // 3) Er moeten gewijzigde eigenschappen zijn om mee te mergen
            var relatie = command.Resource;
            var shouldSplitMerge = (
                relatie.PmOnlineCrmAccountId.HasValue
                && !String.IsNullOrEmpty(relatie.Entiteit?.PmOnlineLicenseeNumber)
               );
            // HasModifiedPropertiesToMerge is checked last, so the change check only runs for a
            // linked Relatie with a licensee number.
            if (shouldSplitMerge && relatie.HasModifiedPropertiesToMerge(command.DbContext))
            {
                var licenseeNumber = relatie.Entiteit.PmOnlineLicenseeNumber;
                var crmAccountId = relatie.PmOnlineCrmAccountId.Value;

                var client = BRANODEX.Online.ApiAccess.CreateCrmClient(licenseeNumber);
                // The current CRM account is fetched first so only modified fields overwrite it
                // and other fields keep their online values.
                var crmAccount = await client.Accounts.GetAccountAsync(crmAccountId, cancellationToken);

                relatie.MergeModifiedProperties(crmAccount, command.DbContext);

                await client.Accounts.UpdateAccountAsync(crmAccount, cancellationToken);
            }

            // Reached also when nothing was pushed, so skipped commands still count as succeeded.
            context.Succeed(command);
        }
    }
}
