/*
 * Delegates each ILegalFormProvider call, the full list or a page, sync or async, to a wrapped
 * provider kept in Provider. Subclasses override just the virtual methods they need and inherit
 * plain forwarding for the rest.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
namespace BRANODEX.Online.Crm {
    /// <summary>
    /// A decorator class for <see cref="ILegalFormProvider"/>.
    /// </summary>
    public abstract class LegalFormProviderDecorator : ILegalFormProvider {
        protected LegalFormProviderDecorator(ILegalFormProvider provider) {
            // Null is refused here, so Provider is always set when a method runs.
            this.Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Gets the legal form provider that is being decorated.
        /// </summary>
        protected ILegalFormProvider Provider { get; }

        /// <inheritdoc/>
        public virtual IEnumerable<ILegalForm> GetLegalForms() {
            return this.Provider.GetLegalForms();
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(CancellationToken cancellationToken = default) {
            return this.Provider.GetLegalFormsAsync(cancellationToken);
        }

        /// <inheritdoc/>
        public virtual IEnumerable<ILegalForm> GetLegalForms(int pageNumber, int pageSize) {
            // Page arguments pass through unvalidated to the wrapped provider.
            return this.Provider.GetLegalForms(pageNumber, pageSize);
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) {
            return this.Provider.GetLegalFormsAsync(pageNumber, pageSize, cancellationToken);
        }
    }
}
