/*
 * Extension method that builds a ServiceAdres from a string dictionary of company fields. It
 * copies only the keys that are present and leaves every other property at its default.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.SBR.Manager.Domain.SBRServices;

namespace BRANODEX.SBRManager
{
    internal static class ServiceAdresMapper
    {
        public static ServiceAdres MapToServiceAdres(this IDictionary<string, string> parameters)
        {
            if (parameters == null)
                throw new ArgumentNullException("parameters");

            var result = new ServiceAdres();
            // Spaces are stripped from the KvK number, so "1234 5678" becomes "12345678".
            if (parameters.Keys.Contains("KvKBedrijf"))
                result.KlantNummer = parameters["KvKBedrijf"].Replace(" ", "");
            if (parameters.Keys.Contains("NaamBedrijf"))
                result.Naam = parameters["NaamBedrijf"];

            if (parameters.Keys.Contains("AdresBedrijf"))
                result.Straat = parameters["AdresBedrijf"];

            // Number and addition are joined with no separator: "12" and "A" give "12A". An
            // addition without a number is used on its own, and when neither key is present
            // HuisNummer stays unset.
            if (parameters.Keys.Contains("HuisnummerBedrijf"))
             {
                if (parameters.Keys.Contains("ToevoegingBedrijf"))
                    result.HuisNummer = parameters["HuisnummerBedrijf"] + parameters["ToevoegingBedrijf"];
                else
                    result.HuisNummer = parameters["HuisnummerBedrijf"];
             }
            else if (parameters.Keys.Contains("ToevoegingBedrijf"))
                result.HuisNummer = parameters["ToevoegingBedrijf"];



            if (parameters.Keys.Contains("PostcodeBedrijf"))
                result.Postcode = parameters["PostcodeBedrijf"];
            if (parameters.Keys.Contains("PlaatsBedrijf"))
                result.Plaats = parameters["PlaatsBedrijf"];
            if (parameters.Keys.Contains("SBICodeBedrijf"))
                result.SBICode = parameters["SBICodeBedrijf"];
            if (parameters.Keys.Contains("LandBedrijf"))
                result.Land = parameters["LandBedrijf"];
            return result;
        }
    }
}
