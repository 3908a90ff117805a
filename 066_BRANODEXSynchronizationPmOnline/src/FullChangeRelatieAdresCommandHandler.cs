/*
 * Pushes one relatie-address link to the PM Online CRM account of its Relatie. It reads the
 * account's existing addresses, overwrites the best match or creates a new address, then marks the
 * command succeeded. The main handler method makes the choice, and one of the two private helpers
 * merges the local address fields and does the write.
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
    public class FullChangeRelatieAdresCommandHandler : PmCrmOnlineCommandHandler<FullChangeRelatieAdresCommand>
    {
        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, FullChangeRelatieAdresCommand command, CancellationToken cancellationToken = default)
        {
            RelatieAdres relatieAdres = command.Resource;

            // Without a licensee number or a CRM account id there is nothing to write to, so the
            // command still counts as succeeded; a missing Entiteit becomes null through ?. and is
            // skipped the same way.
            if (string.IsNullOrEmpty(relatieAdres.Relatie.Entiteit?.PmOnlineLicenseeNumber) || relatieAdres.Relatie.PmOnlineCrmAccountId == null)
            {
                context.Succeed(command);
                return;
            }

            string licenseeNumber = relatieAdres.Relatie.Entiteit.PmOnlineLicenseeNumber;
            Guid accountId = relatieAdres.Relatie.PmOnlineCrmAccountId.Value;

            ICrmClient client = ApiAccess.CreateCrmClient(licenseeNumber);
            
            IAccountAddress[] accountAddresses = (await client.AccountAddresses.GetAccountAddressesAsync(accountId, cancellationToken)).ToArray();
            
            // An address with the same type and the same address data wins, otherwise the first of
            // that type is reused, and only when no address has that type is a new one created.
            // Example: with two remote addresses of this type where the second matches the data,
            // the second is updated.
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
            // The type and account id are set before the merge fills in the address fields.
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
