/*
 * Three settable string credentials: application id, tenant id, client secret.
 */
namespace BRANODEX.Webservice.Base
{
  public interface ISecureStorageAccessParameters
  {
    string AppId { get; set; }
    string TenantId { get; set; }
    string ClientSecret { get; set; }
  }
}
