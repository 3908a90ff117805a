using System;
using System.Security.Cryptography.X509Certificates;
using System.Threading.Tasks;

namespace BRANODEX.Webservice.Base
{
  public interface ISecureCertificateStorage
  {
    /// <summary>
    /// Get a x509 certificate from the certificate store.
    /// </summary>
    /// <param name="secureStorageLocation">The secure storage URI/URN.</param>
    /// <param name="CertificateName">The name of the certificate in secure storage.</param>
    /// <returns>Task with certificate</returns>
    Task<X509Certificate2> GetCertificateAsync(string secureStorageLocation, string CertificateName);

    /// <summary>
    /// Add a new certificate to the secure storage for situations like login certificates.
    /// </summary>
    /// <param name="secureStorageLocation">The secure storage location.</param>
    /// <param name="certificateName">Name of the certificate.</param>
    /// <param name="x509Certificate2">The x509 certificate2.</param>
    /// <param name="password">The password.</param>
    /// <returns>True boolean task after the certificate has been added.</returns>
    Task<Boolean> AddCertificate(string secureStorageLocation, string certificateName, X509Certificate2 x509Certificate2, String password);

    Task<Boolean> RemoveCertificateAsync(string secureStorageLocation, X509Certificate2 x509Certificate2, String password);

    Task<X509Certificate2> getPublicCertificateAsync(string keyvaultUri, string secretName);
  }
}
