/*
 * Wraps an ICrmClient so that each of its lookup providers is replaced by a caching decorator,
 * while the wrapped client stays reachable through CrmClient. Each lookup property builds its
 * decorator on first read, around the provider the inner client returns at that moment. It stores
 * that decorator in its own field and hands back the same instance on every later read. The
 * decorators shown keep the first list they fetch and reuse it, so that list lives as long as this
 * client instance, and a new instance starts with empty caches.
 */
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides look up objects from the CRM server together with a memory cache.
    /// </summary>
    internal class CachedLookupCrmClient : CrmClientDecorator
    {
        /// <summary>
        /// One field per lookup; null means the property has not been read yet. Once set, a field
        /// is never reassigned, so a caller holding a provider and a caller reading the property
        /// later share one cache.
        /// </summary>
        private ILegalFormProvider _legalFormProvider;
        private IContactDepartmentProvider _contactDepartmentProvider;
        private IContactPositionProvider _contactPositionProvider;
        private ISalutationProvider _salutationProvider;
        private IPersonOwnerProvider _personOwnerProvider;
        private ITitlesBeforeProvider _titlesBeforeProvider;
        private ITitlesAfterProvider _titlesAfterProvider;

        /// <summary>
        /// No providers are created here; all seven wrappers are built lazily, so a lookup that is
        /// never read is never wrapped or fetched.
        /// </summary>
        public CachedLookupCrmClient(ICrmClient crmClient)
            : base(crmClient)
        {
        }

        /// <summary>
        /// Gets the collection of legal forms.
        /// </summary>
        public override ILegalFormProvider LegalForms {
            get {
                // CrmClient.LegalForms is read only on this first access; a different provider the
                // inner client might return later is not picked up.
                if (_legalFormProvider == null) {
                    _legalFormProvider = new CachedLegalFormProvider(CrmClient.LegalForms);
                }

                return _legalFormProvider;
            }
        }

        /// <summary>
        /// Gets the collection of contactdepartments.
        /// </summary>
        public override IContactDepartmentProvider ContactDepartments
        {
            get
            {
                if (_contactDepartmentProvider == null)
                {
                    // The department wrapper also answers single lookups by id from its cached
                    // list, throwing ArgumentNullException for Guid.Empty, so id lookups do not go
                    // back to the inner client once the list is loaded.
                    _contactDepartmentProvider = new CachedContactDepartmentProvider(CrmClient.ContactDepartments);
                }

                return _contactDepartmentProvider;
            }
        }

        /// <summary>
        /// Gets the collection of contactpositions.
        /// </summary>
        public override IContactPositionProvider ContactPositions
        {
            get
            {
                if (_contactPositionProvider == null)
                {
                    _contactPositionProvider = new CachedContactPositionProvider(CrmClient.ContactPositions);
                }

                return _contactPositionProvider;
            }
        }

        /// <summary>
        /// Gets the collection of salutations.
        /// </summary>
        public override ISalutationProvider Salutations
        {
            get
            {
                if (_salutationProvider == null)
                {
                    // The salutation wrapper's id lookup has no Guid.Empty check; it searches the
                    // cached list and returns null when no entry matches.
                    _salutationProvider = new CachedSalutationProvider(CrmClient.Salutations);
                }

                return _salutationProvider;
            }
        }

        /// <summary>
        /// Gets the collection of personowners.
        /// </summary>
        public override IPersonOwnerProvider PersonOwners {
            get {
                if (_personOwnerProvider == null)
                {
                    _personOwnerProvider = new CachedPersonOwnerProvider(CrmClient.PersonOwners);
                }

                return _personOwnerProvider;
                
            }
        }

        /// <summary>
        /// Gets the collection of titlesbefore.
        /// </summary>
        public override ITitlesBeforeProvider TitlesBefore {
            get {
                if (_titlesBeforeProvider == null) {
                    // Titles before and titles after get separate wrappers with separate cached
                    // lists, so loading one list does not load the other.
                    _titlesBeforeProvider = new CachedTitlesBeforeProvider(CrmClient.TitlesBefore);
                }

                return _titlesBeforeProvider;
            }
        }

        /// <summary>
        /// Gets the collection of titlesafter.
        /// </summary>
        public override ITitlesAfterProvider TitlesAfter {
            get {
                if (_titlesAfterProvider == null)
                {
                    _titlesAfterProvider = new CachedTitlesAfterProvider(CrmClient.TitlesAfter);
                }

                return _titlesAfterProvider;
            }
        }
    }
}
