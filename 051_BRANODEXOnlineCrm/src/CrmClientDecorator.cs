/*
 * Wraps an ICrmClient and exposes each of its twelve sub-clients through virtual getters that read
 * the wrapped client's property on every access. A subclass can therefore replace one sub-client,
 * for example returning a ContactPositionProviderDecorator around the inner ContactPositions,
 * while every other property still comes from the wrapped client. Nothing is cached here.
 */
using System;

namespace BRANODEX.Online.Crm {
    /// <summary>
    /// A decorator class for the <see cref="ICrmClient"/> interface.
    /// </summary>
    public abstract class CrmClientDecorator : ICrmClient {
        /// <summary>
        /// The wrapped client is this class's only state, and it cannot be swapped later because
        /// CrmClient has only a getter.
        /// </summary>
        protected CrmClientDecorator(ICrmClient crmClient) {
            // Throwing on null here means none of the property getters can dereference a null
            // client.
            this.CrmClient = crmClient ?? throw new ArgumentNullException(nameof(crmClient));
        }
            
        /// <summary>
        /// Gets the client that is being decorated.
        /// </summary>
        protected ICrmClient CrmClient { get; }

        /// <inheritdoc/>
        public virtual IAccountManager Accounts { get { return this.CrmClient.Accounts; } }

        /// <inheritdoc/>
        public virtual IAccountOwnerProvider AccountOwners { get { return this.CrmClient.AccountOwners; } }

        /// <inheritdoc/>
        public virtual ILegalFormProvider LegalForms { get { return this.CrmClient.LegalForms; } }

        /// <inheritdoc/>
        public virtual IAccountAddressManager AccountAddresses { get { return this.CrmClient.AccountAddresses; } }

        /// <inheritdoc/>
        public virtual IPersonManager Persons { get { return this.CrmClient.Persons; } }

        /// <inheritdoc/>
        public virtual IPersonOwnerProvider PersonOwners { get { return this.CrmClient.PersonOwners; } }

        /// <inheritdoc/>
        public virtual IContactManager Contacts { get { return this.CrmClient.Contacts; } }

        /// <inheritdoc/>
        public virtual IContactDepartmentProvider ContactDepartments { get { return this.CrmClient.ContactDepartments; } }

        /// <inheritdoc/>
        public virtual IContactPositionProvider ContactPositions { get { return this.CrmClient.ContactPositions; } }

        /// <inheritdoc/>
        public virtual ISalutationProvider Salutations { get { return this.CrmClient.Salutations; } }

        /// <inheritdoc/>
        public virtual ITitlesBeforeProvider TitlesBefore { get { return this.CrmClient.TitlesBefore; } }

        /// <inheritdoc/>
        public virtual ITitlesAfterProvider TitlesAfter { get { return this.CrmClient.TitlesAfter; } }
    }
}
