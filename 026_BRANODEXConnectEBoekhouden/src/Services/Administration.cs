/*
 * Immutable record of one administration: its identifier, company name and city, all set once by
 * the constructor.
 */
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  public class Administration
  {
    public Administration(string id, string companyName, string city)
    {
      Id = id;
      CompanyName = companyName;
      City = city;
    }

    public string Id { get; }
    public string CompanyName { get; }
    public string City { get; }
  }
}
