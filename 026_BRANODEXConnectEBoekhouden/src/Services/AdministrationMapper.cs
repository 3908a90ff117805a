/*
 * Converts a service cAdministratie into an Administration, mapping Guid, Bedrijf and Plaats to
 * Id, CompanyName and City; null input throws.
 */
using System;
using BRANODEX.Connect.EBoekhouden.ServiceReference;

namespace BRANODEX.Connect.EBoekhouden.Services
{
  internal static class AdministrationMapper
  {
    public static Administration Map(this cAdministratie administration)
    {
      if (administration == null) throw new ArgumentNullException("administration");

      return new Administration(administration.Guid, administration.Bedrijf, administration.Plaats);
    }
  }
}
