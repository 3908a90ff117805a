using System.Linq;

namespace BRANODEX.Controls;

/// <summary>
/// Which characters the typed-text boxes let in, kept free of WPF types.
/// </summary>
public static class TextInputRules
{
    /// <summary>
    /// NummerTextBox: digits only, e.g. a BSN or KvK number.
    /// </summary>
    public static bool IsNumber(string text) => text.All(char.IsDigit);

    /// <summary>
    /// TelefoonTextBox: digits and the signs written in phone numbers, e.g. "+31 (0)20-1234567".
    /// </summary>
    public static bool IsPhoneNumber(string text) => text.All(c => char.IsDigit(c) || " +-()".IndexOf(c) >= 0);

    /// <summary>
    /// EmailTextBox and UrlTextBox: an address holds no white space.
    /// </summary>
    public static bool IsAddress(string text) => !text.Any(char.IsWhiteSpace);
}
