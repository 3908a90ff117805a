/*
 * Turns one invoice into a table of merge-field values and uses that table to fill report and
 * email texts. The constructor fills the table once: invoice, customer, entity, totals, period and
 * date values, each formatted into display text. Templates written with [=Name] fields are then
 * either resolved into a single string (ResolveText, ResolveEmailText) or split into literal and
 * variable parts (CreateTextparts), where a variable that comes out empty is dropped together with
 * one following newline. Condition checks on the same invoice decide whether a report text is
 * shown at all and whether its main text or its fallback text is used.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Domain;
using Factuur = BRANODEX.Facturatie.Domain.Factuur;
using Adres = BRANODEX.Facturatie.Domain.Adres;
using AdresType = BRANODEX.Facturatie.Domain.AdresType;
using PM_Facturatie.Payments;


namespace PM_Facturatie.BusinessLogic
{
    public class VariableManager
    {
        #region Fields

        /// <summary>
        /// Every value in the table is read from this invoice, and CheckCondition tests its flags
        /// directly.
        /// </summary>
        private readonly Factuur _factuur;
        /// <summary>
        /// Matches a [=Name] field whose brackets and equals sign may also appear URL-encoded as
        /// %5B, %3D and %5D; the lazy name group stops at the first closing bracket, so two fields
        /// on one line are matched separately.
        /// </summary>
        private const string MergeFieldRegex = @"(?<mergefield>(?:\[|%5B)(?:=|%3D)(?<name>.*?)(?:\]|%5D))";
        private const string MergeFieldRegexGroupName = "mergefield";
        /// <summary>
        /// Stays null when the constructor gets a null invoice, so instance methods that read it,
        /// such as FormatBedrag and the text resolvers, need a non-null invoice.
        /// </summary>
        private Dictionary<ReportVariable, string> _variables;

        #endregion

        #region Constructor

        public VariableManager(Factuur factuur)
        {
            _factuur = factuur;
            // The table is built once, here; later changes to the invoice are not reflected in it.
            LoadVariables();
        }

        #endregion

        #region Private properties

        private void LoadVariables()
        {
            if (_factuur == null) return;

            // Today's date is read once so that Vandaag, Morgen and Gisteren are always exactly
            // one day apart, even if the day changes during loading.
            DateTime datum = DateTime.Today;
            int jaar;
            // The year comes back through the out parameter and can differ from the calendar year
            // of Datum for weeks that straddle a year boundary; it is reused below for the "week,
            // year" texts.
            int weekNummer = Iso8601Calendar.GetWeekNumber(_factuur.Datum, out jaar);

            _variables = new Dictionary<ReportVariable, string>();

            _variables[ReportVariable.Klant_Naam] = _factuur.Relatie.Naam;
            _variables[ReportVariable.Klant_Klantnummer] = _factuur.Relatie.Klant.Klantnummer;
            // Klant_Factuuradres falls back to the postal address and then to the site address
            // inside CreateKlantadres, so it is filled whenever one of them exists.
            _variables[ReportVariable.Klant_Adres] = CreateKlantadres(AdresType.Vestigingsadres);
            _variables[ReportVariable.Klant_Factuuradres] = CreateKlantadres(AdresType.Factuuradres);
            _variables[ReportVariable.Klant_TerAttentieVan] = CreateTerAttentieVan();
            _variables[ReportVariable.Klant_Bankrekeningnummer] = _factuur.Relatie.Klant.Bankrekeningnummer;
            // The third argument, whether the customer is based in the Netherlands, decides
            // whether Nummerformaat applies a mask.
            _variables[ReportVariable.Klant_BtwIdentificatienummer] = FormatNummer(_factuur.Relatie.Klant.BtwIdentificatienummer, Nummertype.BtwIdentificatienummer, _factuur.Relatie.Klant.IsGevestigdInNederland);
            _variables[ReportVariable.Klant_AutomatischeIncasso_MachtigingID] = _factuur.IncassoMandaatID;
            _variables[ReportVariable.Entiteit_Naam] = _factuur.Entiteit.Naam;
            _variables[ReportVariable.Entiteit_Email] = _factuur.Entiteit.Email;
            _variables[ReportVariable.Entiteit_Telefoonnummer] = FormatTelefoonnummer(_factuur.Entiteit.Telefoonnummer);
            _variables[ReportVariable.Entiteit_BankNaam] = _factuur.Entiteit.Bank?.Naam;
            _variables[ReportVariable.Entiteit_Bankrekeningnummer] = _factuur.Entiteit.Bankrekeningnummer;
            _variables[ReportVariable.Entiteit_BtwNummer] = FormatNummer(_factuur.Entiteit.BtwNummer, Nummertype.BtwIdentificatienummer, _factuur.Entiteit.IsGevestigdInNederland);
            _variables[ReportVariable.Entiteit_KvKNummer] = FormatNummer(_factuur.Entiteit.KvkNummer, Nummertype.KvkNummer, _factuur.Entiteit.IsGevestigdInNederland);
            _variables[ReportVariable.Entiteit_AutomatischeIncasso_IncassantID] = _factuur.IncassantID;
            _variables[ReportVariable.Entiteit_Adres] = CreateEntiteitVestigingsadres();
            _variables[ReportVariable.Entiteit_Straat] = _factuur.Entiteit.Straat;
            _variables[ReportVariable.Entiteit_Huisnummer] = _factuur.Entiteit.VolledigHuisnummer;
            _variables[ReportVariable.Entiteit_Postcode] = _factuur.Entiteit.Postcode;
            _variables[ReportVariable.Entiteit_Plaats] = _factuur.Entiteit.Plaats;
            _variables[ReportVariable.Entiteit_Land] = _factuur.Entiteit.Land?.Naam;
            _variables[ReportVariable.Factuur_Datum] = FormatDatumLang(_factuur.Datum);
            _variables[ReportVariable.Factuur_Referentie] = _factuur.Referentie;
            // Referentie and Nummer both yield the invoice reference.
            _variables[ReportVariable.Factuur_Nummer] = _factuur.Referentie;
            // Must be set before the first FormatBedrag call, because FormatBedrag reads this
            // entry to prefix amounts with the currency sign.
            _variables[ReportVariable.Factuur_Valutateken] = _factuur.Valutateken;
            _variables[ReportVariable.Factuur_BetalingstermijnInDagen] = _factuur.Betalingstermijn.ToString();
            _variables[ReportVariable.Factuur_UitersteBetaaldatum] = FormatDatumLang(_factuur.UitersteBetaaldatum);

            var paymentLink = _factuur.GetValidPaymentLink();
            // Without a valid link the key is never added, so a [=Factuur_BetaalLink] field
            // resolves to the literal text "Factuur_BetaalLink" rather than to an empty value.
            if(paymentLink != null)
            {
                _variables[ReportVariable.Factuur_BetaalLink] = paymentLink.Uri;
            }

            // Row-level fields are stored as report expressions in the =Fields!Name.Value form
            // rather than as invoice values; the data they refer to is not held in this table.
            _variables[ReportVariable.Regel_KlantNaam] = "=Fields!Naam.Value";
            _variables[ReportVariable.Regel_ProductNaam] = "=Fields!Naam.Value";
            _variables[ReportVariable.Regel_Datum] = "=Fields!Datum.Value";
            _variables[ReportVariable.Regel_Omschrijving] = "=Fields!Omschrijving.Value";
            _variables[ReportVariable.Regel_Toelichting] = "=Fields!Toelichting.Value";
            _variables[ReportVariable.Regel_Medewerker] = "=Fields!Persoon.Value";
            _variables[ReportVariable.Regel_Werkcode] = "=Fields!Werkcode.Value";
            _variables[ReportVariable.Regel_Functie] = "=Fields!Functie.Value";
            _variables[ReportVariable.Regel_Aantal] = "=Fields!Aantal.Value";
            _variables[ReportVariable.Regel_Eenheid] = "=Fields!Eenheid.Value";
            _variables[ReportVariable.Regel_Tarief] = "=Fields!Tarief.Value";
            _variables[ReportVariable.Regel_Btw] = "=Fields!Btw.Value";
            _variables[ReportVariable.Regel_Bedrag] = "=Fields!Bedrag.Value";
            // Amounts go through FormatBedrag, which rounds to two decimals and adds the currency
            // sign when one is set.
            _variables[ReportVariable.Totaal_RegelBedrag] = FormatBedrag(_factuur.Bedrag);
            _variables[ReportVariable.Totaal_OpslagPercentageTekst] = CreateOpslagtekst(_factuur.Opslagpercentage);
            _variables[ReportVariable.Totaal_OpslagBedrag] = FormatBedrag(_factuur.Opslagbedrag);
            _variables[ReportVariable.Totaal_KortingPercentageTekst] = CreateKortingtekst(_factuur.Kortingspercentage);
            _variables[ReportVariable.Totaal_KortingBedrag] = FormatBedrag(_factuur.Kortingsbedrag);
            _variables[ReportVariable.Totaal_BedragExclusiefBtw] = FormatBedrag(_factuur.BedragExBtw);
            _variables[ReportVariable.Totaal_Bedrag] = FormatBedrag(_factuur.Totaalbedrag);
            _variables[ReportVariable.Totaal_Omschrijving] = "=Fields!Omschrijving.Value";
            _variables[ReportVariable.Totaal_BtwBedrag] = "=Fields!BtwBedrag.Value";
            _variables[ReportVariable.Email_Aanhef] = _factuur.Emailaanhef;

            _variables[ReportVariable.Week_WeekNummer] = weekNummer.ToString();
            _variables[ReportVariable.WeekEnJaar_NormHuidige] = string.Format("{0}, {1}", weekNummer, jaar);
            // Previous and next week are found by moving the invoice date seven days, so at the
            // start of a year the previous week correctly carries the year before.
            weekNummer = Iso8601Calendar.GetWeekNumber(_factuur.Datum.AddDays(-7), out jaar);
            _variables[ReportVariable.Week_WeekNummerVorige] = weekNummer.ToString();
            _variables[ReportVariable.WeekEnJaar_NormVorige] = string.Format("{0}, {1}", weekNummer, jaar);
            weekNummer = Iso8601Calendar.GetWeekNumber(_factuur.Datum.AddDays(7), out jaar);
            _variables[ReportVariable.Week_WeekNummerVolgende] = weekNummer.ToString();
            _variables[ReportVariable.WeekEnJaar_NormVolgende] = string.Format("{0}, {1}", weekNummer, jaar);

            // Month names come from the current culture, because the "MMMM" format is
            // culture-dependent.
            _variables[ReportVariable.Periode_Maand] = _factuur.Datum.ToString("MMMM yyyy");
            _variables[ReportVariable.Periode_MaandVorige] = _factuur.Datum.AddMonths(-1).ToString("MMMM yyyy");
            _variables[ReportVariable.Periode_MaandVolgende] =_factuur.Datum.AddMonths(1).ToString("MMMM yyyy");
            _variables[ReportVariable.Periode_Kwartaal] = FormatKwartaal(_factuur.Datum);
            // Moving three months can cross a year: an invoice dated in January gives "4e
            // kwartaal" of the previous year here.
            _variables[ReportVariable.Periode_KwartaalVorige] = FormatKwartaal(_factuur.Datum.AddMonths(-3));
            _variables[ReportVariable.Periode_KwartaalVolgende] = FormatKwartaal(_factuur.Datum.AddMonths(3));
            _variables[ReportVariable.Periode_Jaar] = _factuur.Datum.ToString("yyyy");
            _variables[ReportVariable.Periode_JaarVorige] = _factuur.Datum.AddYears(-1).ToString("yyyy");
            _variables[ReportVariable.Periode_JaarVolgende] = _factuur.Datum.AddYears(1).ToString("yyyy");

            _variables[ReportVariable.Datum_Vandaag] = FormatDatumLang(datum);
            _variables[ReportVariable.Datum_Morgen] = FormatDatumLang(datum.AddDays(1));
            _variables[ReportVariable.Datum_Gisteren] = FormatDatumLang(datum.AddDays(-1));

            // Without an agreement the Afspraak_ keys are absent and fields naming them resolve to
            // their enum names.
            if (_factuur.Afspraak != null)
            {
                _variables[ReportVariable.Afspraak_Naam] = _factuur.Afspraak.Naam;
                // ResolveText only sees entries added before this line, so a field in this text
                // that refers to a later key, such as Klant_Tekst or the Abonnement_ values, comes
                // out as its bare enum name.
                _variables[ReportVariable.Afspraak_OmschrijvingTekst] = ResolveText(_factuur.AfspraakomschrijvingTekst);
                _variables[ReportVariable.Afspraak_Periode] = Periode.FormatPeriode(_factuur.AfspraakStartdatum, _factuur.AfspraakEinddatum);
            }

            _variables[ReportVariable.Abonnement_PS_Licentienummer] = _factuur.Relatie.Klant.Licentienummer;
            _variables[ReportVariable.Abonnement_PS_Licentiewachtwoord] = _factuur.Relatie.Klant.Licentiewachtwoord;
            // Resolved before Factuur_Tekst is added, so a [=Factuur_Tekst] field inside the
            // customer text comes out as the literal name; the header text, resolved last, can use
            // every other entry.
            _variables[ReportVariable.Klant_Tekst] = ResolveText(_factuur.KlantTekst);
            _variables[ReportVariable.Factuur_Tekst] = ResolveText(_factuur.Koptekst);
        }
        #endregion

        #region Public methods

        public static string FormatDatumKort(DateTime? datum)
        {
            if (!datum.HasValue) return null;
            // "d" is the culture's short date pattern; a null date gives null rather than an empty
            // string.
            return datum.Value.ToString("d");
        }

        public static string FormatDatumKortMetDag(DateTime? datum)
        {
            if (!datum.HasValue) return null;
            // Abbreviated day name followed by a two-digit day, month and year, for example a
            // Monday rendered as "ma 03-06-24" under a Dutch culture.
            return datum.Value.ToString("ddd dd-MM-yy");
        }

        public string FormatDatumLang(DateTime? datum)
        {
            if (!datum.HasValue) return null;
            // Day without a leading zero, full month name and four-digit year, such as "3 juni"
            // plus the year under a Dutch culture.
            return datum.Value.ToString("d MMMM yyyy");
        }

        public static string FormatDecimal(decimal value)
        {
            // Rounding away from zero first makes midpoints go up: 2.345 becomes 2.35 before it is
            // formatted.
            value = Math.Round(value, 2, MidpointRounding.AwayFromZero);
            string format = string.Format("N{0}", 2);
            // N2 adds group separators and always two decimals using the current culture, so
            // 1234.5 shows as 1,234.50 or 1.234,50 depending on it.
            return value.ToString(format);
        }

        public string FormatBedrag(decimal value)
        {
            string text = FormatDecimal(value);

            // With currency sign "€" an amount of 1234.5 gives "€ 1,234.50" (culture permitting);
            // a blank sign gives the number alone.
            return String.IsNullOrWhiteSpace(_variables[ReportVariable.Factuur_Valutateken]) ? text : $"{_variables[ReportVariable.Factuur_Valutateken]} {text}";
        }

        public string FormatPercentage(decimal value)
        {
            // Whole percentages drop their decimals: 21 gives "21%" while 12.5 gives "12.50%" via
            // FormatDecimal.
            return (Math.Floor(value) == value)
                ? string.Format("{0}%", (int)value)
                : string.Format("{0}%", FormatDecimal(value));
        }

        private string FormatNummer(string nummer, Nummertype nummertype, bool isMaskEnabled)
        {
            // A blank number, or a number type for which Nummerformaat returns no format, yields
            // null, so the merge field comes out empty.
            if (string.IsNullOrWhiteSpace(nummer)) return null;

            var format = Nummerformaat.CreateFormaat(nummertype, isMaskEnabled);
            if (format == null) return null;

            return format.ConvertToDisplayText(nummer);
        }
        private string FormatTelefoonnummer(string telefoonnummer)
        {
            if (string.IsNullOrWhiteSpace(telefoonnummer)) return null;

            var format = Telefoonformaat.FindMatchingFormaat(telefoonnummer);
            // A phone number that matches no known format is shown exactly as stored.
            if(format == null) return telefoonnummer;

            return format.ConvertToDisplayText(telefoonnummer);
        }
        private string CreateOpslagtekst(decimal? opslagpercentage)
        {
            // StringBuilder treats a null OpslagTekst as empty, so a null text with 10% gives "
            // 10%" with a leading space.
            var builder = new StringBuilder(_factuur.OpslagTekst);
            // The lifted comparison is false for null, so a missing or zero percentage leaves only
            // the text.
            if (opslagpercentage > 0)
            {
                builder.Append(" ");
                builder.Append(FormatPercentage(opslagpercentage.Value));
            }

            return builder.ToString();
        }
        private string CreateKortingtekst(decimal? kortingspercentage)
        {
            // Same as CreateOpslagtekst: the invoice's discount text, followed by the percentage
            // only when it is above zero.
            var builder = new StringBuilder(_factuur.KortingTekst);
            if (kortingspercentage > 0)
            {
                builder.Append(" ");
                builder.Append(FormatPercentage(kortingspercentage.Value));
            }

            return builder.ToString();
        }

        public string CreateBtwTekst(BtwRegel btwRegel)
        {
            if (btwRegel == null) throw new ArgumentNullException("btwRegel");

            // Gives for example "21% <BtwTekst> over € 100.00" for a 21% line on a base amount of
            // 100.
            return string.Format("{0} {1} over {2}",
                FormatPercentage(btwRegel.BtwPercentage),
                _factuur.BtwTekst,
                FormatBedrag(btwRegel.Bedrag));
        }

        private static string FormatKwartaal(DateTime datum)
        {
            int kwartaal;
            // Months 1–3 give quarter 1, 4–6 give 2 and 7–9 give 3; any other month gives 4, so
            // August yields "3e kwartaal" followed by the year.
            if (datum.Month >= 1 && datum.Month <= 3) kwartaal = 1;
            else if (datum.Month >= 4 && datum.Month <= 6) kwartaal = 2;
            else if (datum.Month >= 7 && datum.Month <= 9) kwartaal = 3;
            else kwartaal = 4;

            return $"{kwartaal}e kwartaal {datum.Year}";
        }

        #endregion

        #region Private methods

        private string ResolveText(string text)
        {
            // Null or empty input returns null, not an empty string.
            if (string.IsNullOrEmpty(text)) return null;

            return Regex.Replace(text, MergeFieldRegex, new MatchEvaluator(match =>
            {
                // The group holds the whole field with its brackets, for example "[=Klant_Naam]";
                // URL-encoded forms fail the "[=" check in ParseVariable and are replaced by an
                // empty string.
                ReportVariable? variable = ParseVariable(match.Groups[MergeFieldRegexGroupName].Value.ToString());
                if (!variable.HasValue) return String.Empty;

                // A recognised name without an entry in the table is replaced by the enum name
                // itself, so the gap stays visible in the output.
                return _variables.ContainsKey(variable.Value) ? _variables[variable.Value] : variable.Value.ToString();
            }), RegexOptions.IgnoreCase);
        }

        public string ResolveEmailText(string text)
        {
            // Unlike ResolveText, this matches by substring: the first enum value, in declaration
            // order, whose name occurs in the field text and has an entry wins.
            return Regex.Replace(text, MergeFieldRegex, new MatchEvaluator(match => 
            {
                var matchValue = match.Groups[MergeFieldRegexGroupName].Value.ToString();
                foreach (ReportVariable variable in Enum.GetValues(typeof(ReportVariable)))
                {
                    // Contains is case-sensitive even though the regex ignores case, and a name
                    // contained in a longer one, such as Week_WeekNummer inside
                    // Week_WeekNummerVorige, may match first depending on declaration order.
                    if (matchValue.Contains(variable.ToString()) && _variables.ContainsKey(variable))
                    {
                        return _variables[variable];
                    }
                }
                // Fields that match nothing are left in the text unchanged, brackets included.
                return matchValue.ToString();
            }), RegexOptions.IgnoreCase);
        }

        public string[] CreateTextparts(ReportText reportText)
        {
            // Returns null both for a hidden text and for a text that yields no parts, so callers
            // cannot tell the two apart.
            if (!IsVisible(reportText)) return null;

            string text = GetText(reportText);
            List<ReportTextPart> textparts = ParseTextExpression(text);
            if (textparts == null) return null;

            // Walking backwards keeps the indices still to be visited valid while parts at i and
            // i+1 are removed; it also means any empty variable at i+1 was already removed, so
            // nextPart has non-empty text.
            for (int i = textparts.Count - 1; i >= 0; i--)
            {
                ReportTextPart part = textparts[i];
                // Only parts that came from the table count as variables; an unfilled name kept as
                // literal text is never removed here.
                if (part.IsVariable && string.IsNullOrEmpty(part.Text))
                {
                    if (i < textparts.Count - 1)
                    {
                        ReportTextPart nextPart = textparts[i + 1];
                        // Removing one leading newline of the following part prevents a blank
                        // line: "[=Klant_TerAttentieVan]\nStraat" with no attention line becomes
                        // just "Straat".
                        if (nextPart.Text.StartsWith("\n"))
                        {
                            nextPart.Text = nextPart.Text.Substring(1);
                            if (nextPart.Text.Length == 0) textparts.RemoveAt(i + 1);
                        }
                    }
                    textparts.RemoveAt(i);
                }
            }

            return textparts.Select(t => t.Text).ToArray();
        }

        private bool IsVisible(ReportText reportText)
        {
            // A text with no visibility conditions, null or empty, is always shown; otherwise
            // every condition must hold.
            return (reportText.VisibilityConditions == null) ||
                !reportText.VisibilityConditions.Any() ||
                reportText.VisibilityConditions.All(c => CheckCondition(c));
        }

        private string GetText(ReportText reportText)
        {
            if (reportText.Conditions != null && reportText.Conditions.Any())
            {
                // If any condition fails, the fallback text is used, even when it is null.
                if (!reportText.Conditions.All(c => CheckCondition(c))) return reportText.FallbackText;
                else return reportText.Text;
            }
            else
            {
                return reportText.Text;
            }
        }

        private bool CheckCondition(ReportCondition condition)
        {
            switch (condition.ReportState)
            {
                case ReportState.FactuurIsGekoppeldAanAfspraak:
                    // A null or non-positive agreement ID counts as not linked; condition.Value
                    // states the expected outcome, so a condition with Value false passes only for
                    // unlinked invoices.
                    return (_factuur.AfspraakID ?? 0) > 0 == condition.Value;

                case ReportState.FactuurIsGekoppeldAanAfspraakEnIsExtraFactuur:
                    return ((_factuur.AfspraakID ?? 0) > 0 && _factuur.IsAfspraakExtraFactuur) == condition.Value;

                case ReportState.FactuurIsGekoppeldAanAfspraakEnIsPeriodiekeFactuur:
                    return ((_factuur.AfspraakID ?? 0) > 0 && _factuur.IsAfspraakPeriodiekeFactuur) == condition.Value;

                case ReportState.BtwIsVerlaagd:
                    return _factuur.IsBtwVerlegd == condition.Value;

                case ReportState.FactuurIsOngefactureerd:
                    return (_factuur.Status == Factuurstatus.Ongefactureerd) == condition.Value;

                case ReportState.FactuurIsCreditfactuur:
                    return _factuur.IsCreditfactuur == condition.Value;

                case ReportState.FactuurIsIncasso:
                    return _factuur.IsIncasso == condition.Value;

                case ReportState.FactuurIsLosseFactuur:
                    return _factuur.IsLosseFactuur == condition.Value;
            }

            // An unhandled state never passes, which hides the text in IsVisible and selects the
            // fallback in GetText.
            return false;
        }

        private string CreateTerAttentieVan()
        {
            // Without an attention name the whole line is null, even when a prefix is set.
            if (string.IsNullOrWhiteSpace(_factuur.TerAttentieVan)) return null;

            var builder = new StringBuilder();
            if (!string.IsNullOrWhiteSpace(_factuur.TavPrefix))
            {
                builder.Append(_factuur.TavPrefix.Trim());
                builder.Append(" ");
            }
            // Prefix and name are both trimmed and joined by one space, for example "<prefix>
            // <name>".
            builder.Append(_factuur.TerAttentieVan.Trim());

            return builder.ToString();
        }

        private string CreateEntiteitVestigingsadres()
        {
            // The entity's loose address fields are copied into an Adres so that it is formatted
            // the same way as the customer addresses.
            var adres = new Adres
            {
                IsPostbus = false,
                Straat = _factuur.Entiteit.Straat,
                Huisnummer = _factuur.Entiteit.Huisnummer,
                Huisnummertoevoeging = _factuur.Entiteit.Huisnummertoevoeging,
                Postcode = _factuur.Entiteit.Postcode,
                Plaats = _factuur.Entiteit.Plaats,
                Land = _factuur.Entiteit.Land
            };

            return FormatAdres(adres);
        }
        private string CreateKlantadres(AdresType adresType)
        {
            switch (adresType)
            {
                case AdresType.Vestigingsadres:
                    return FormatAdres(_factuur.Relatie.Vestigingsadres);

                case AdresType.Factuuradres:
                    // Billing address first, then postal address, then site address; FormatAdres
                    // returns null if the chosen address is null.
                    if (_factuur.Relatie.Factuuradres != null) return FormatAdres(_factuur.Relatie.Factuuradres);
                    if (_factuur.Relatie.Postadres != null) return FormatAdres(_factuur.Relatie.Postadres);
                    return FormatAdres(_factuur.Relatie.Vestigingsadres);

                default:
                    return null;
            }
        }
        private string FormatAdres(Adres adres)
        {
            if (adres == null) return null;

            // The first line is always added even if it is empty, so an address with only a city
            // begins with a newline.
            var builder = new StringBuilder("");
            builder.Append(adres.StraatEnHuisnummer);

            if (!string.IsNullOrWhiteSpace(adres.Postcode) || !string.IsNullOrWhiteSpace(adres.Plaats))
            {
                builder.Append(Environment.NewLine);

                if (!string.IsNullOrWhiteSpace(adres.Postcode)) builder.Append(adres.Postcode);

                if (!string.IsNullOrWhiteSpace(adres.Plaats))
                {
                    // Postcode and city are separated by two spaces, for example "1234 AB
                    // Plaats".
                    if (!string.IsNullOrWhiteSpace(adres.Postcode)) builder.Append("  ");
                    builder.Append(adres.Plaats);
                }
            }

            // The country line is omitted when its ID equals the entity's SkipAdresseringLandID,
            // and also when no country is set.
            if ((adres.Land != null) && (adres.Land.ID != _factuur.Entiteit.SkipAdresseringLandID))
            {
                builder.Append(Environment.NewLine);
                builder.Append(adres.Land.Naam);
            }

            return builder.ToString();
        }

        private List<ReportTextPart> ParseTextExpression(string expression)
        {
            // Returns null for null or empty input, which CreateTextparts passes on as null.
            if (string.IsNullOrEmpty(expression)) return null;

            var texts = new List<ReportTextPart>();
            int textstart = 0;

            for (Match match = Regex.Match(expression, MergeFieldRegex, RegexOptions.IgnoreCase); match.Success; match = match.NextMatch())
            {
                if (match.Index > textstart)
                {
                    // Literal text before each field is kept as a non-variable part; because of
                    // the check above it is never empty.
                    var text = expression.Substring(textstart, match.Index - textstart);
                    texts.Add(new ReportTextPart(text, false));
                }

                // A field that does not parse to a ReportVariable adds no part, but textstart
                // still moves past it, so that field disappears from the output.
                ReportVariable? variable = ParseVariable(match.Value);
                if (variable.HasValue)
                {
                    if (_variables.ContainsKey(variable.Value)) texts.Add(new ReportTextPart(_variables[variable.Value], true));
                    else texts.Add(new ReportTextPart(variable.Value.ToString(), false));
                }

                textstart = match.Index + match.Length;
            }

            if (textstart < expression.Length)
            {
                string text = expression.Substring(textstart, expression.Length - textstart);
                // Only the text after the last field is trimmed at the end, and it is dropped
                // entirely if nothing is left.
                text = text.TrimEnd();
                if (text != "") texts.Add(new ReportTextPart(text, false));
            }

            return texts;
        }

        #endregion

        #region Static methods

        public static ReportVariable? ParseVariable(string expression)
        {
            if (string.IsNullOrWhiteSpace(expression)) return null;

            expression = expression.Trim();
            // Only the literal form "[=Name]" is accepted after trimming; surrounding spaces are
            // allowed, URL-encoded brackets are not.
            if (!expression.StartsWith("[=") || !expression.EndsWith("]")) return null;

            // Removes every "[=" and "]" in the string, not only the outer pair.
            expression = expression.Replace("[=", "").Replace("]", "");
            ReportVariable variable;
            // Parsing ignores case, and Enum.TryParse also accepts numeric text, so "[=5]" gives
            // the enum value 5.
            bool parsedOk = Enum.TryParse(expression, true, out variable);
            if(!parsedOk) return null;

            return variable;
        }

        public static List<ReportVariable> GetReportVariables(ReportTextType reportTextType)
        {
            switch (reportTextType)
            {
                case ReportTextType.Standaard:
                    // Standard texts may use all invoice-level groups plus two totals; Union
                    // removes any duplicates, and the result is sorted by name.
                    return ((ReportVariable[])Enum.GetValues(typeof(ReportVariable)))
                        .Where(v => v.ToString().StartsWith("Klant_") ||
                                    v.ToString().StartsWith("Entiteit_") ||
                                    v.ToString().StartsWith("Factuur_") ||
                                    v.ToString().StartsWith("Afspraak_") ||
                                    v.ToString().StartsWith("Abonnement_") ||
                                    v.ToString().StartsWith("Email_") ||
                                    v.ToString().StartsWith("Periode_") ||
                                    v.ToString().StartsWith("Week_") ||
                                    v.ToString().StartsWith("WeekEnJaar_") ||
                                    v.ToString().StartsWith("Datum_")
                        )
                        .Union(new[] { ReportVariable.Totaal_BedragExclusiefBtw, ReportVariable.Totaal_Bedrag })
                        .OrderBy(v => v.ToString()).ToList();

                case ReportTextType.Hoofdgroepering:
                    return ((ReportVariable[])Enum.GetValues(typeof(ReportVariable)))
                        .Where(v => v.ToString().StartsWith("Hoofdgroepering_"))
                        .OrderBy(v => v.ToString()).ToList();

                case ReportTextType.Klantgroepering:
                    return ((ReportVariable[])Enum.GetValues(typeof(ReportVariable)))
                        .Where(v => v.ToString().StartsWith("Klantgroepering_"))
                        .OrderBy(v => v.ToString()).ToList();

                case ReportTextType.FactuurRegel:
                    return ((ReportVariable[])Enum.GetValues(typeof(ReportVariable)))
                        .Where(v => v.ToString().StartsWith("Regel_"))
                        .OrderBy(v => v.ToString()).ToList();

                case ReportTextType.FactuurTotaal:
                    return ((ReportVariable[])Enum.GetValues(typeof(ReportVariable)))
                        .Where(v => v.ToString().StartsWith("Totaal_"))
                        .OrderBy(v => v.ToString()).ToList();
            }

            // Text types not handled above return null rather than an empty list.
            return null;
        }

        #endregion

        #region Helper classes

        /// <summary>
        /// One piece of a parsed text; IsVariable marks values taken from the table, which
        /// CreateTextparts may drop when they are empty.
        /// </summary>
        private class ReportTextPart
        {
            public ReportTextPart(string text, bool isVariable)
            {
                Text = text;
                IsVariable = isVariable;
            }

            /// <summary>
            /// Settable so that CreateTextparts can strip a leading newline in place.
            /// </summary>
            public string Text { get; set; }
            public bool IsVariable { get; }
        }

        #endregion
    }
}
