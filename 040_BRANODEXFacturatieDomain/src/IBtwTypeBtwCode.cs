/*
 * Owner of a VAT type and code, read by BtwTypeBtwCodeAttribute.
 */
namespace BRANODEX.Facturatie.Domain
{
    public interface IBtwTypeBtwCode
    {
        BtwType BtwType { get; set; }
        BtwCode BtwCode { get; set; }
    }
}
