/*
 * Builds absolute request URIs for the CRM web API by resolving relative resource paths against
 * one base URI given at construction. Public methods first reject empty Guid identifiers, then
 * collect query parameters in a fresh dictionary through the shared helpers for search text,
 * filters, extra flags and pagination. The helpers turn page number and page size into skip and
 * top values, and GetQueryString URL-encodes the pairs into the final query string. The class
 * keeps no state besides the base URI, so each call builds its result independently.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;

namespace BRANODEX.Online.Crm
{
	/// <summary>
	/// Provides Uris for API resources.
	/// </summary>
	internal sealed class UriProvider
	{
		/// <summary>
		/// Relative paths such as "_api/accounts" are resolved against this by standard URI rules,
		/// so a base path ending in "/crm/" keeps "crm", while one ending in "/crm" has that last
		/// segment replaced.
		/// </summary>
		private readonly Uri _baseUri;

		/// <summary>
		/// Initializes a new instance of the <see cref="UriProvider"/> class.
		/// </summary>
		/// <param name="baseUri">A <see cref="System.Uri"/> that represents the base Uri of the Api.</param>
		public UriProvider(Uri baseUri)
		{
			// Failing here at construction means the Uri constructors in every method can rely on
			// a non-null base.
			this._baseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
		}

		#region Accounts

		/// <summary>
		/// Sends only pagination parameters; page 1 with size 20 gives the query "%24top=20",
		/// because the "$" in the key is URL-encoded.
		/// </summary>
		public Uri GetAccountsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/accounts?{paginationQueryString}");
		}

		/// <summary>
		/// A null or empty query adds no $search parameter, so the result matches GetAccountsUri
		/// for the same page values.
		/// </summary>
		public Uri GetSearchAccountsUri(string query, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts?{queryString}");
		}

		/// <summary>
		/// A null or empty filter dictionary is skipped, which leaves pagination as the only
		/// parameters.
		/// </summary>
		public Uri GetSearchAccountsUri(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts?{queryString}");
		}

		/// <summary>
		/// Combines both criteria: $search and $filter can be present together, and $skip and $top
		/// come last.
		/// </summary>
		public Uri GetSearchAccountsUri(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts?{queryString}");
		}

		/// <summary>
		/// An empty Guid is treated as a missing id and rejected with ArgumentNullException before
		/// any URI is built.
		/// </summary>
		public Uri GetAccountUri(Guid accountId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}");
		}

		/// <summary>
		/// Same path as the account collection, but it has no query string.
		/// </summary>
		public Uri GetCreateAccountUri()
		{
			return new Uri(this._baseUri, "_api/accounts");
		}

		/// <summary>
		/// Produces exactly the same URI as GetAccountUri for the same id.
		/// </summary>
		public Uri GetUpdateAccountUri(Guid accountId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}");
		}

		#endregion

		#region Addresses

		/// <summary>
		/// Addresses are nested under their account, so the account id is required and checked
		/// before pagination is added.
		/// </summary>
		public Uri GetAccountAddressesUri(Guid accountId, int pageNumber, int pageSize)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/addresses?{paginationQueryString}");
		}

		/// <summary>
		/// The ids are checked in order, so when both are empty the exception names accountId.
		/// </summary>
		public Uri GetAccountAddressUri(Guid accountId, Guid addressId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			if (Guid.Empty.Equals(addressId))
			{
				throw new ArgumentNullException(nameof(addressId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/addresses/{addressId}");
		}

		public Uri GetCreateAccountAddressUri(Guid accountId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/addresses");
		}

		/// <summary>
		/// Produces exactly the same URI as GetAccountAddressUri for the same ids.
		/// </summary>
		public Uri GetUpdateAccountAddressUri(Guid accountId, Guid addressId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			if (Guid.Empty.Equals(addressId))
			{
				throw new ArgumentNullException(nameof(addressId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/addresses/{addressId}");
		}

		#endregion

		#region Persons

		/// <summary>
		/// Person endpoints mirror the account endpoints, with "_api/persons" as the root path.
		/// </summary>
		public Uri GetPersonsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/persons?{paginationQueryString}");
		}

		public Uri GetSearchPersonsUri(string query, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/persons?{queryString}");
		}

		public Uri GetSearchPersonsUri(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/persons?{queryString}");
		}

		/// <summary>
		/// As with accounts, search text and filters can be combined, and each is left out when
		/// null or empty.
		/// </summary>
		public Uri GetSearchPersonsUri(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/persons?{queryString}");
		}

		public Uri GetPersonUri(Guid personId)
		{
			if (Guid.Empty.Equals(personId))
			{
				throw new ArgumentNullException(nameof(personId));
			}

			return new Uri(this._baseUri, $"_api/persons/{personId}");
		}

		public Uri GetBrowsePersonUri(Guid personId)
		{
			if (Guid.Empty.Equals(personId))
			{
				throw new ArgumentNullException(nameof(personId));
			}

			// Doesn't follow naming conventions (i.e. _api/<method>).
			return new Uri(this._baseUri, $"persons/{personId}");
		}

		public Uri GetCreatePersonUri()
		{
			return new Uri(this._baseUri, "_api/persons");
		}

		public Uri GetUpdatePersonUri(Guid personId)
		{
			if (Guid.Empty.Equals(personId))
			{
				throw new ArgumentNullException(nameof(personId));
			}

			return new Uri(this._baseUri, $"_api/persons/{personId}");
		}

		#endregion

		#region Contacts

		/// <summary>
		/// includePerson is always sent, even when false; bool.ToString gives "True" or "False".
		/// Page 2 with size 10 yields includePerson=False&amp;%24skip=10&amp;%24top=10.
		/// </summary>
		public Uri GetContactsUri(Guid accountId, int pageNumber, int pageSize, bool includePerson = false)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			var parameters = new Dictionary<string, string>();
				
			AddParameter(parameters, "includePerson", includePerson.ToString());

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts?{queryString}");
		}

		/// <summary>
		/// A single contact takes no pagination, but the includePerson flag still guarantees a
		/// non-empty query string.
		/// </summary>
		public Uri GetContactUri(Guid accountId, Guid contactId, bool includePerson = false)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			if (Guid.Empty.Equals(contactId))
			{
				throw new ArgumentNullException(nameof(contactId));
			}

			var parameters = new Dictionary<string, string>();

			AddParameter(parameters, "includePerson", includePerson.ToString());

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts/{contactId}?{queryString}");
		}

		/// <summary>
		/// Uses the same contacts collection path as GetContactsUri, adding $search ahead of
		/// includePerson and pagination; accountId is written into the path as given.
		/// </summary>
		public Uri GetSearchContactsUri(Guid accountId, string query, int pageNumber, int pageSize, bool includePerson = false)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			AddParameter(parameters, "includePerson", includePerson.ToString());

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts?{queryString}");
		}

		public Uri GetSearchContactsUri(Guid accountId, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = false)
		{
			var parameters = new Dictionary<string, string>();

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddParameter(parameters, "includePerson", includePerson.ToString());

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts?{queryString}");
		}

		/// <summary>
		/// All criteria may be present at once: $search, $filter, includePerson, $skip and $top.
		/// </summary>
		public Uri GetSearchContactsUri(Guid accountId, string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = false)
		{
			var parameters = new Dictionary<string, string>();

			if (!string.IsNullOrEmpty(query))
			{
				AddSearch(parameters, query);
			}

			if (filters != null && filters.Count > 0)
			{
				AddFilters(parameters, filters);
			}

			AddParameter(parameters, "includePerson", includePerson.ToString());

			AddPagination(parameters, pageNumber, pageSize);

			var queryString = GetQueryString(parameters);

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts?{queryString}");
		}

		public Uri GetCreateContactUri(Guid accountId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts");
		}

		public Uri GetUpdateContactUri(Guid accountId, Guid contactId)
		{
			if (Guid.Empty.Equals(accountId))
			{
				throw new ArgumentNullException(nameof(accountId));
			}

			if (Guid.Empty.Equals(contactId))
			{
				throw new ArgumentNullException(nameof(contactId));
			}

			return new Uri(this._baseUri, $"_api/accounts/{accountId}/contacts/{contactId}");
		}

		#endregion

		#region LegalForms

		/// <summary>
		/// Master-data lists such as legal forms live under "_api/masterdata" and take only
		/// pagination.
		/// </summary>
		public Uri GetLegalFormsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/legalforms?{paginationQueryString}");
		}

		#endregion

		#region Salutations

		public Uri GetSalutationsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/salutations?{paginationQueryString}");
		}

		public Uri GetSalutationUri(Guid salutationId)
		{
			if (Guid.Empty.Equals(salutationId))
			{
				throw new ArgumentNullException(nameof(salutationId));
			}

			return new Uri(this._baseUri, $"_api/masterdata/salutations/{salutationId}");
		}

		#endregion

		#region TitlesBefore

		public Uri GetTitlesBeforeUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/titlesbefore?{paginationQueryString}");
		}

		/// <summary>
		/// Overloads the paged version by parameter types: a Guid selects one entry, while two ints
		/// select a page.
		/// </summary>
		public Uri GetTitlesBeforeUri(Guid titlesBeforeId)
		{
			if (Guid.Empty.Equals(titlesBeforeId))
			{
				throw new ArgumentNullException(nameof(titlesBeforeId));
			}

			return new Uri(this._baseUri, $"_api/masterdata/titlesbefore/{titlesBeforeId}");
		}

		#endregion

		#region TitlesAfter

		public Uri GetTitlesAfterUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/titlesafter?{paginationQueryString}");
		}

		public Uri GetTitlesAfterUri(Guid titlesAfterId)
		{
			if (Guid.Empty.Equals(titlesAfterId))
			{
				throw new ArgumentNullException(nameof(titlesAfterId));
			}

			return new Uri(this._baseUri, $"_api/masterdata/titlesafter/{titlesAfterId}");
		}

		#endregion

		#region ContactDepartment

		/// <summary>
		/// The contact department endpoints use the "departments" path segment under master data.
		/// </summary>
		public Uri GetContactDepartmentUri(Guid contactDepartmentId)
		{
			if (Guid.Empty.Equals(contactDepartmentId))
			{
				throw new ArgumentNullException(nameof(contactDepartmentId));
			}

			return new Uri(this._baseUri, $"_api/masterdata/departments/{contactDepartmentId}");
		}

		public Uri GetContactDepartmentsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/departments?{paginationQueryString}");
		}

		#endregion

		#region ContactPosition

		/// <summary>
		/// The contact position endpoints use the "positions" path segment under master data.
		/// </summary>
		public Uri GetContactPositionUri(Guid contactPositionId)
		{
			if (Guid.Empty.Equals(contactPositionId))
			{
				throw new ArgumentNullException(nameof(contactPositionId));
			}

			return new Uri(this._baseUri, $"_api/masterdata/positions/{contactPositionId}");
		}

		public Uri GetContactPositionsUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/masterdata/positions?{paginationQueryString}");
		}

		#endregion

		#region Users

		/// <summary>
		/// Owner lists are read from "_api/users" sub-paths with pagination only.
		/// </summary>
		public Uri GetAccountOwnersUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/users/account-owners?{paginationQueryString}");
		}

		public Uri GetPersonOwnersUri(int pageNumber, int pageSize)
		{
			var paginationQueryString = GetPaginationQueryString(pageNumber, pageSize);

			return new Uri(this._baseUri, $"_api/users/person-owners?{paginationQueryString}");
		}

		#endregion

		#region Helpers

		/// <summary>
		/// Returns null for an empty dictionary, which string interpolation turns into an empty
		/// string after "?". Every caller in this class first adds $top or includePerson, so none
		/// of them reaches that case.
		/// </summary>
		private static string GetQueryString(IDictionary<string, string> parameters)
		{
			if (parameters == null)
			{
				throw new ArgumentNullException(nameof(parameters));
			}

			// Both keys and values are encoded with WebUtility.UrlEncode, so "$top" becomes
			// "%24top" and a space in search text becomes "+". The pairs are then joined with "&".
			return parameters.Count > 0 ? string.Join("&", parameters.Select((parameter) => $"{WebUtility.UrlEncode(parameter.Key)}={WebUtility.UrlEncode(parameter.Value)}")) : null;
		}

		private static string GetPaginationQueryString(int pageNumber, int pageSize)
		{
			var parameters = new Dictionary<string, string>();

			AddPagination(parameters, pageNumber, pageSize);

			return GetQueryString(parameters);
		}

		/// <summary>
		/// Dictionary.Add throws on a repeated key, so each builder calls this at most once, on a
		/// dictionary it has just created.
		/// </summary>
		private static void AddSearch(IDictionary<string, string> parameters, string query)
		{
			if (parameters == null)
			{
				throw new ArgumentNullException(nameof(parameters));
			}

			if (!string.IsNullOrEmpty(query))
			{
				parameters.Add("$search", query);
			}
		}

		private static void AddFilters(IDictionary<string, string> parameters, IDictionary<string, IEnumerable<string>> filters)
		{
			if (parameters == null)
			{
				throw new ArgumentNullException(nameof(parameters));
			}

			if (filters == null)
			{
				throw new ArgumentNullException(nameof(filters));
			}

			// Each entry becomes "Key eq v1, v2", and the entries are joined with " and ". For
			// example, status [a, b] and city [x] give "status eq a, b and city eq x". Values are
			// inserted unquoted, and a null value list makes string.Join throw.
			var query = string.Join(" and ", filters.Select((filter) => $"{filter.Key} eq {string.Join(", ", filter.Value)}"));

			parameters.Add("$filter", query);
		}

		/// <summary>
		/// Repeating a key throws from Add; a null value is URL-encoded to nothing, which leaves
		/// "key=" in the query string.
		/// </summary>
		private static void AddParameter(IDictionary<string, string> parameters, string key, string value)
		{
			if (parameters == null)
			{
				throw new ArgumentNullException(nameof(parameters));
			}

			if (string.IsNullOrEmpty(key))
			{
				throw new ArgumentNullException(nameof(key));
			}

			parameters.Add(key, value);
		}

		private static void AddPagination(IDictionary<string, string> parameters, int pageNumber, int pageSize)
		{
			if (parameters == null)
			{
				throw new ArgumentNullException(nameof(parameters));
			}

			// Any pageNumber of 1 or less, including 0 and negatives, is treated as the first page
			// and adds no $skip. Page 3 with size 25 gives $skip=50.
			if (pageNumber > 1)
			{
				parameters.Add("$skip", (pageSize * (pageNumber - 1)).ToString());
			}

			// $top is always added with pageSize exactly as passed; zero or negative values are
			// not range-checked here.
			parameters.Add("$top", pageSize.ToString());
		}

		#endregion
	}
}
