using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the legal forms that are available in the Online CRM environment.
    /// </summary>
    internal class CachedLegalFormProvider : LegalFormProviderDecorator
    {
        /// <summary>
        /// Stays null until the first successful fetch. After that, the same sequence is returned
        /// every time.
        /// </summary>
        private IEnumerable<ILegalForm> _legalForms;

        public CachedLegalFormProvider(ILegalFormProvider provider)
            : base(provider)
        {
        }       

        /// <summary>
        /// Returns a list of legal forms.
        /// </summary>
        /// <returns>Returns a list of legal forms.</returns>
        public override IEnumerable<ILegalForm> GetLegalForms()
        {
            // The check is not locked. Concurrent first calls may each fetch from the inner
            // provider.
            if (_legalForms == null)
            {
                _legalForms = Provider.GetLegalForms();
            }

            return _legalForms;
        }

        /// <summary>
        /// Returns a list of legal forms.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of legal forms.</returns>
        public override async Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(CancellationToken cancellationToken = default)
        {
            if (_legalForms == null)
            {
                // A cancelled or failed fetch stores nothing, so the next call retries.
                _legalForms = await Provider.GetLegalFormsAsync(cancellationToken);
            }

            return _legalForms;
        }
    }
}
