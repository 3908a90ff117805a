using System.Collections.Generic;
using System.Text.Json.Serialization;

namespace BRANODEX.Kvk.DataTransfer;

/// <summary>
/// Error answer of the register: {"fout":[{"code":"...","omschrijving":"..."}]}. The names are
/// fixed here because the answer is read with the default (case-sensitive) options.
/// </summary>
public class Error
{
    [JsonPropertyName("fout")]
    public List<Fout> Fouten { get; set; } = new List<Fout>();
}

public class Fout
{
    [JsonPropertyName("code")]
    public string Code { get; set; } = null!;

    [JsonPropertyName("omschrijving")]
    public string Omschrijving { get; set; } = null!;
}
