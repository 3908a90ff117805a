using System;
using System.Linq;
using System.Text.RegularExpressions;

namespace BRANODEX.Controls;

/// <summary>
/// The text rules of DecimalTextBox, kept free of WPF types. The separators are passed in because
/// the box reads them once, from CurrentCulture, when it is made.
/// </summary>
public static class DecimalText
{
    /// <summary>
    /// Checks that the input consists of digits (and at most 1 decimal separator). Null or empty
    /// input counts as valid, so the user can delete all the text; a leading "-" passes only when
    /// negative values are accepted.
    /// </summary>
    public static bool IsValidInput(string text, string decimalSeparator, string thousandSeparator, bool acceptNegativeValues)
    {
        if (string.IsNullOrEmpty(text))
        {
            return true;
        }

        if (acceptNegativeValues && text.StartsWith("-"))
        {
            text = text.Substring(1);
        }
        // Verwijder thousand separator
        text = text.Replace(thousandSeparator, "");

        // 1 decimal separator geldig
        if (Regex.Matches(text, Regex.Escape(decimalSeparator)).Count > 1)
        {
            return false;
        }

        // Verwijder decimal separator
        text = text.Replace(decimalSeparator, "");

        return text.All(char.IsDigit);
    }

    /// <summary>
    /// The text as a Decimal, read in the current culture without group separators. A failed parse
    /// gives 0, so empty or invalid text sets Value to 0.
    /// </summary>
    public static decimal Parse(string text, string thousandSeparator)
    {
        decimal.TryParse(text.Replace(thousandSeparator, ""), out decimal result);
        return result;
    }

    /// <summary>
    /// Rounds away from zero, so 2.345 with 2 decimals shows 2.35, not 2.34. In en-US, 1234.567
    /// shows "1,234.57".
    /// </summary>
    public static string Format(decimal value, int decimalCount)
    {
        decimal roundedValue = Math.Round(value, decimalCount, MidpointRounding.AwayFromZero);
        return roundedValue.ToString(string.Format("N{0}", decimalCount));
    }
}
