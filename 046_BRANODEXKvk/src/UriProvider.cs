using System;

namespace BRANODEX.Kvk;

/// <summary>
/// Builds the addresses of the register's services relative to the configured base address:
/// search (v2/zoeken), base profiles (v1/basisprofielen) and establishment profiles
/// (v1/vestigingsprofielen).
/// </summary>
internal class UriProvider
{
    private readonly Uri _baseUri;

    public UriProvider(Uri baseUri)
    {
        _baseUri = baseUri ?? throw new ArgumentNullException(nameof(baseUri));
    }

    public Uri GetSearchUri(SearchOptions options, int pageNumber, int pageSize)
    {
        var queryString = options.MapToQueryParameters(pageNumber, pageSize).ToQueryString();

        return new Uri(_baseUri, $"v2/zoeken?{queryString}");
    }

    public Uri GetBaseProfileUri(string kvkNumber)
    {
        return new Uri(_baseUri, $"v1/basisprofielen/{Uri.EscapeDataString(kvkNumber)}");
    }

    public Uri GetOwnerUri(string kvkNumber)
    {
        return new Uri(_baseUri, $"v1/basisprofielen/{Uri.EscapeDataString(kvkNumber)}/eigenaar");
    }

    public Uri GetMainEstablishmentUri(string kvkNumber)
    {
        return new Uri(_baseUri, $"v1/basisprofielen/{Uri.EscapeDataString(kvkNumber)}/hoofdvestiging");
    }

    public Uri GetBaseEstablishmentsUri(string kvkNumber)
    {
        return new Uri(_baseUri, $"v1/basisprofielen/{Uri.EscapeDataString(kvkNumber)}/vestigingen");
    }

    public Uri GetEstablishmentUri(string establishmentNumber)
    {
        return new Uri(_baseUri, $"v1/vestigingsprofielen/{Uri.EscapeDataString(establishmentNumber)}");
    }
}
