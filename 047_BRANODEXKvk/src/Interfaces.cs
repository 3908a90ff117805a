using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace BRANODEX.Kvk;

public interface IKvkClient
{
    Result<SearchResult> Search(SearchOptions options, int pageNumber, int pageSize);

    BaseProfile GetBaseProfile(string kvkNumber);

    Owner GetOwner(string kvkNumber);

    Establishment GetMainEstablishment(string kvkNumber);

    IEnumerable<BaseEstablishment> GetBaseEstablishments(string kvkNumber);

    Establishment GetEstablishment(string establishmentNumber);
}

public interface IKvkClientFactory
{
    IKvkClient CreateClient();
}

public interface IConfiguration
{
    Uri Uri { get; }

    string ApiKey { get; }
}

public interface IConfigurationProvider
{
    IConfiguration GetConfiguration();
}

public interface ICertificateProvider
{
    IEnumerable<X509Certificate2> GetCertificates();
}

public interface ICertificateValidator
{
    bool ValidateCertificate(HttpRequestMessage request, X509Certificate2 certificate, X509Chain chain, SslPolicyErrors policyErrors);
}
