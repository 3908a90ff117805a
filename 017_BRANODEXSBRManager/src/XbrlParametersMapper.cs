/*
 * Extension method that reads XBRL message parameters from a string dictionary into an
 * XBRLParameters object, parsing dates and integers. Missing or unparsable dates become
 * DateTime.MinValue, and a missing Taal becomes "nl". Integer and text fields without a usable
 * value keep whatever XBRLParameters starts them with.
 */
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain;
using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.SBRManager
{
    internal static class XbrlParametersMapper
    {
        public static XBRLParameters MapToXbrlParameters(this IDictionary<string, string> parameters)
        {
            if (parameters == null)
                throw new ArgumentNullException("parameters");

            var result = new XBRLParameters();
            // All spaces are removed from the tax numbers, just as with the KvK number in
            // ServiceAdresMapper.
            if (parameters.Keys.Contains("OmzetbelastingnummerBedrijf"))
                result.Omzetbelastingnummerbedrijf = parameters["OmzetbelastingnummerBedrijf"].Replace(" ", "");
            if (parameters.Keys.Contains("FiscaalNummerBedrijf"))
                result.Fiscaalnummerbedrijf = parameters["FiscaalNummerBedrijf"].Replace(" ", "");
            DateTime dt;
            // TryParse reads the text with the current culture. Only the date part is kept, so a
            // value that includes a time is cut back to midnight of that day.
            if (parameters.Keys.Contains("PeriodeStartdatum") && DateTime.TryParse(parameters["PeriodeStartdatum"], out dt))
                result.Periodestartdatum = dt.Date;
            else
                result.Periodestartdatum = DateTime.MinValue;

            if (parameters.Keys.Contains("PeriodeEinddatum") && DateTime.TryParse(parameters["PeriodeEinddatum"], out dt))
                result.Periodeeinddatum = dt.Date;
            else
                result.Periodeeinddatum = DateTime.MinValue;

            if (parameters.Keys.Contains("Aanleverdatum") && DateTime.TryParse(parameters["Aanleverdatum"], out dt))
                result.AanleverDatum = dt.Date;
            else
                result.AanleverDatum = DateTime.MinValue;

            int intValue;
            // An integer that does not parse, such as "2020a", is skipped without error, and the
            // property keeps its earlier value.
            if (parameters.Keys.Contains("Verslagjaar") && int.TryParse(parameters["Verslagjaar"], out intValue))
                result.Verslagjaar = intValue;
            if (parameters.Keys.Contains("Categorie") && int.TryParse(parameters["Categorie"], out intValue))
                result.Categorie = intValue;
            if (parameters.Keys.Contains("Aangifteperiode") && int.TryParse(parameters["Aangifteperiode"], out intValue))
                result.Aangifteperiode = intValue;
            if (parameters.Keys.Contains("Tijdvak") && int.TryParse(parameters["Tijdvak"], out intValue))
                result.Tijdvak = intValue;

            // "nl" is used only when the key is missing; a present value is copied as it is, even
            // if empty.
            if (parameters.Keys.Contains("Taal"))
                result.Taal = parameters["Taal"];
            else
                result.Taal = "nl";

            if (parameters.Keys.Contains("Betalingskenmerk"))
                result.Betalingskenmerk = parameters["Betalingskenmerk"];
            return result;
        }
    }
}
