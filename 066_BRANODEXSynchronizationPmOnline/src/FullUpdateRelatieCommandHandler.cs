/*
 * Overwrites the PM Online CRM account of a Relatie with all its local properties by reading the
 * current account, merging onto it and writing it back.
 */
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Synchronization.PmOnline
{
    public class FullUpdateRelatieCommandHandler : PmCrmOnlineCommandHandler<FullUpdateRelatieCommand>
    {
        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, FullUpdateRelatieCommand command, CancellationToken cancellationToken = default)
        {
            Relatie relatie = command.Resource;
            
            bool hasAccountID = relatie.PmOnlineCrmAccountId != null;
            // The licensee check runs only once an account id exists, so a missing value of either
            // kind skips the sync with success.
            bool hasLicenseeNumber = hasAccountID && !string.IsNullOrEmpty(relatie.Entiteit?.PmOnlineLicenseeNumber);

            if (!hasAccountID || !hasLicenseeNumber)
            {
                context.Succeed(command);
                return;
            }

            string licenseeNumber = relatie.Entiteit.PmOnlineLicenseeNumber;
            Guid accountId = relatie.PmOnlineCrmAccountId.Value;

            ICrmClient client = ApiAccess.CreateCrmClient(licenseeNumber);

            IAccount account = await client.Accounts.GetAccountAsync(accountId, cancellationToken);
            // The fetched account object is the one sent back, so remote fields that the merge
            // does not set keep their current values.
            relatie.MergeAllProperties(account);
            await client.Accounts.UpdateAccountAsync(account, cancellationToken);

            context.Succeed(command);
        }
    }
}
