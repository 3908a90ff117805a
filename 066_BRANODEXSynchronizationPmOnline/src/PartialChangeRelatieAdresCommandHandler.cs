/*
 * Pushes one relatie-address link to the PM Online CRM account, but only when something needs
 * sending. That means the link or its address is newly added, or the command's context reports
 * modified properties on the address. When either holds, the handler reads the account's
 * addresses, updates the best match or creates a new address, and marks the command succeeded.
 */
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using System;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PartialChangeRelatieAdresCommandHandler : PmCrmOnlineCommandHandler<PartialChangeRelatieAdresCommand>
    {
        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, PartialChangeRelatieAdresCommand command, CancellationToken cancellationToken = default)
        {
            RelatieAdres relatieAdres = command.Resource;

            bool hasCrmAccount = relatieAdres.Relatie.PmOnlineCrmAccountId != null;
            bool hasLicenseeNumber = hasCrmAccount && !string.IsNullOrEmpty(relatieAdres.Relatie.Entiteit?.PmOnlineLicenseeNumber);
            // A newly added link or a newly added address is enough to sync, whatever its modified
            // properties.
            bool entityIsChanged = hasLicenseeNumber && (relatieAdres.IsAdded || relatieAdres.Adres.IsAdded);
            // Each flag is evaluated only after the previous one holds, so the context is queried
            // for modified properties only once an account and a licensee number are known.
            bool hasModfiedPropertiesToMerge = hasLicenseeNumber && relatieAdres.Adres.HasModifiedPropertiesToMerge(command.DbContext);

            // Example: an existing link whose address has no modified properties to merge is
            // skipped but still reported as succeeded.
            if (!hasCrmAccount || !hasLicenseeNumber || (!entityIsChanged && !hasModfiedPropertiesToMerge))
            {
                context.Succeed(command);
                return;
            }

            string licenseeNumber = relatieAdres.Relatie.Entiteit.PmOnlineLicenseeNumber;
            Guid accountId = relatieAdres.Relatie.PmOnlineCrmAccountId.Value;

            ICrmClient client = ApiAccess.CreateCrmClient(licenseeNumber);
            
            IAccountAddress[] accountAddresses = (await client.AccountAddresses.GetAccountAddressesAsync(accountId, cancellationToken)).ToArray();
            
            // The match rule is same type and same address data first, then the first address of
            // that type, and otherwise null, which leads to creating an address of the mapped type
            // under this account.
            IAccountAddress address = accountAddresses.FirstOrDefault(accountAddress => relatieAdres.EqualsAddressType(accountAddress) && relatieAdres.Adres.EqualsAddress(accountAddress)) ?? 
                                      accountAddresses.FirstOrDefault(accountAddress => relatieAdres.EqualsAddressType(accountAddress));

            if (address != null)
            {
                await UpdateAccountAddressAsync(relatieAdres, client, address, cancellationToken);
            }
            else
            {
                await CreateAccountAddressAsync(relatieAdres, accountId, client, cancellationToken);
            }

            context.Succeed(command);
        }

        private static async Task UpdateAccountAddressAsync(RelatieAdres relatieAdres, ICrmClient client, IAccountAddress address, CancellationToken cancellationToken)
        {
            relatieAdres.Adres.MergeAllProperties(address);

            await client.AccountAddresses.UpdateAccountAddressAsync(address, cancellationToken);
        }

        private static async Task CreateAccountAddressAsync(RelatieAdres relatieAdres, Guid accountId, ICrmClient client, CancellationToken cancellationToken)
        {
            var address = new AccountAddress
            {
                AddressType = relatieAdres.MapToAddressType(),
                AccountId = accountId
            };
            relatieAdres.Adres.MergeAllProperties(address);

            await client.AccountAddresses.CreateAccountAddressAsync(accountId, address, cancellationToken);
        }
    }
}
