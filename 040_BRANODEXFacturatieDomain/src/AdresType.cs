using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values start at 1, so zero names no address type.
    /// </summary>
    public enum AdresType
    {
        Vestiging = 1,

        Post = 2,

        Factuur = 3,

        Statutair = 4,

        // Names the invoicing program uses for these values.
        Fysiek = Vestiging,
        Postadres = Post,
        Vestigingsadres = Vestiging,
        Factuuradres = Factuur,
        Aflever = 5
    }
}
