/*
 * Decides whether a server certificate presented during TLS is accepted, and is plugged in as the
 * handler's certificate callback by HttpClientExtensions. It rejects a name mismatch or a missing
 * certificate outright, then walks every chain element and every status entry. NoError passes,
 * UntrustedRoot passes only if the element's thumbprint matches a certificate from the injected
 * ICertificateProvider, and any other status rejects.
 */
using System;
using System.Linq;
using System.Net.Http;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;

namespace BRANODEX.Kvk
{
  public class CertificateValidator : ICertificateValidator
  {
    public CertificateValidator(ICertificateProvider certificateProvider)
    {
      CertificateProvider = certificateProvider ?? throw new ArgumentNullException(nameof(certificateProvider));
    }

    protected ICertificateProvider CertificateProvider { get; }

    public bool ValidateCertificate(HttpRequestMessage request, X509Certificate2 certificate, X509Chain chain, SslPolicyErrors policyErrors)
    {
      if (request == null)
      {
        throw new ArgumentNullException(nameof(request));
      }

      if (certificate == null)
      {
        throw new ArgumentNullException(nameof(certificate));
      }

      if (chain == null)
      {
        throw new ArgumentNullException(nameof(chain));
      }

      // Masking keeps only these two flags, so RemoteCertificateChainErrors on its own falls
      // through to the per-element checks below. For example, NameMismatch combined with
      // ChainErrors returns false here.
      if ((policyErrors & (SslPolicyErrors.RemoteCertificateNameMismatch | SslPolicyErrors.RemoteCertificateNotAvailable)) != 0)
      {
        return false;
      }

      var elementEnumerator = chain.ChainElements.GetEnumerator();
      while (elementEnumerator.MoveNext())
      {
        var chainElement = elementEnumerator.Current;
        foreach (var chainStatus in chainElement.ChainElementStatus)
        {
          switch (chainStatus.Status)
          {
            case X509ChainStatusFlags.NoError:
              continue;

            case X509ChainStatusFlags.UntrustedRoot:
              if (!ValidateCertificateThumbprint(chainElement.Certificate))
              {
                return false;
              }

              continue;

            // Any other status, or a value that combines several flags, matches neither case and
            // rejects the certificate.
            default:
              return false;
          }
        }
      }

      // Reached when every status entry was NoError or a matched untrusted root; a chain with no
      // elements also ends here and is accepted.
      return true;
    }

    private bool ValidateCertificateThumbprint(X509Certificate2 certificate)
    {
      if (certificate == null)
      {
        throw new ArgumentNullException(nameof(certificate));
      }

      // Thumbprints are compared as strings with invariant culture; a provider certificate with a
      // null thumbprint counts as no match.
      return CertificateProvider.GetCertificates().Any(c => c.Thumbprint?.Equals(certificate.Thumbprint, StringComparison.InvariantCulture) ?? false);
    }
  }
}
