/*
 * Sends only the modified properties of one contact-person link to its PM Online CRM contact. It
 * fetches the contact with its person, merges the changed fields into both, and writes the contact
 * and the person back before marking success.
 */
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Synchronization.PmOnline
{
    public class PartialUpdateRelatieContactpersoonCommandHandler : PmCrmOnlineCommandHandler<PartialUpdateRelatieContactpersoonCommand>
    {
        protected override async Task HandlePmCrmOnlineCommandAsync(CommandHandlerContext context, PartialUpdateRelatieContactpersoonCommand command, CancellationToken cancellationToken = default)
        {
            RelatieContactpersoon relatieContactpersoon = command.Resource;

            bool hasContactID = relatieContactpersoon.PmOnlineCrmContactId != null;
            bool hasAccountID = hasContactID && relatieContactpersoon.Relatie.PmOnlineCrmAccountId != null;
            bool hasLicenseeNumber = hasAccountID && !string.IsNullOrEmpty(relatieContactpersoon.Relatie.Entiteit?.PmOnlineLicenseeNumber);
            // Unlike the chained flags above, this flag is always evaluated, so the context is
            // consulted for modified properties even when ids are missing.
            bool hasModfiedPropertiesToMerge = relatieContactpersoon.HasModifiedPropertiesToMerge(command.DbContext);

            if (!hasContactID || !hasAccountID || !hasLicenseeNumber || !hasModfiedPropertiesToMerge)
            {
                context.Succeed(command);
                return;
            }

            Guid contactId = relatieContactpersoon.PmOnlineCrmContactId.Value;
            Guid accountId = relatieContactpersoon.Relatie.PmOnlineCrmAccountId.Value;
            string licenseeNumber = relatieContactpersoon.Relatie.Entiteit.PmOnlineLicenseeNumber;

            ICrmClient client = ApiAccess.CreateCrmClient(licenseeNumber);

            IContact contact = await client.Contacts.GetContactAsync(accountId, contactId, true, cancellationToken);

            // The command's context tells the merge which properties changed, and the client's
            // salutation, title, position and department lists are passed along with it.
            relatieContactpersoon.MergeModifiedProperties(contact, contact.Person, command.DbContext, client.Salutations, client.TitlesBefore, client.TitlesAfter, client.ContactPositions, client.ContactDepartments);

            // The contact and the person are written in two separate calls; an exception from
            // either one propagates, and context.Succeed is then not reached.
            await client.Contacts.UpdateContactAsync(contact, cancellationToken);

            await client.Persons.UpdatePersonAsync(contact.Person, cancellationToken);

            context.Succeed(command);
        }
    }
}
