using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Synchronization.PmOnline
{
    public class FullUpdateRelatieContactpersoonCommandHandler : PmCrmOnlineCommandHandler<FullUpdateRelatieContactpersoonCommand>
    {
        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, FullUpdateRelatieContactpersoonCommand command, CancellationToken cancellationToken = default)
        {
            RelatieContactpersoon relatieContactpersoon = command.Resource;

            // Each flag implies the previous one. A link without a CRM contact is skipped and
            // counts as success, so no CRM contact is created here.
            bool hasContactID = relatieContactpersoon.PmOnlineCrmContactId != null;
            bool hasAccountID = hasContactID && relatieContactpersoon.Relatie.PmOnlineCrmAccountId != null;
            bool hasLicenseeNumber = hasAccountID && !string.IsNullOrEmpty(relatieContactpersoon.Relatie.Entiteit?.PmOnlineLicenseeNumber);

            if (!hasContactID || !hasAccountID || !hasLicenseeNumber)
            {
                context.Succeed(command);
                return;
            }

            Guid contactId = relatieContactpersoon.PmOnlineCrmContactId.Value;
            Guid accountId = relatieContactpersoon.Relatie.PmOnlineCrmAccountId.Value;
            string licenseeNumber = relatieContactpersoon.Relatie.Entiteit.PmOnlineLicenseeNumber;

            ICrmClient client = ApiAccess.CreateCrmClient(licenseeNumber);

            try
            {
                // The contact is read with its person, because the contact and the person are
                // updated separately below.
                IContact contact = await client.Contacts.GetContactAsync(accountId, contactId, true, cancellationToken);

                // The CRM lookup lists are passed in so local values can be mapped onto their CRM
                // entries.
                relatieContactpersoon.MergeAllProperties(contact, contact.Person, client.Salutations, client.TitlesBefore, client.TitlesAfter, client.ContactPositions, client.ContactDepartments);

                await client.Contacts.UpdateContactAsync(contact, cancellationToken);

                await client.Persons.UpdatePersonAsync(contact.Person, cancellationToken);
            }
            catch (UnauthorizedAccessException)
            {
                // Als de commands zijn gebundeld kan het zijn dat een Contact in een batch wordt verwijderd.
                // In dat geval kan elke command voor diezelfde Contact een UnauthorizedAccessException veroorzaken.
                // Deze exception wordt hier afgevangen om te voorkomen dat andere commands in de batch worden
                // Aangemerkt als Pending.
                return;
            }

            context.Succeed(command);
        }
    }
}
