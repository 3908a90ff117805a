/*
 * Lists VAT code kinds by explicit number. BtwVerlegd has the same value as Verlegd (3), and
 * BtwVrij the same as Geen (2), so the Verlegd check in BtwTypeBtwCodeAttribute treats each pair
 * alike.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    public enum BtwCodeTypeIdentifier
    {
        Btw = 1,

        Geen = 2,

        Verlegd = 3,

        // Names the invoicing program uses for these values.
        BtwVerlegd = Verlegd,
        BtwVrij = Geen,
        BtwPlichtig = 4,
        BelastingPlichtig = 5,
        BtwNietPlichtig = 6,
        Hoog = 7,
        Laag = 8,
        Nultarief = 9,
        Nihil = 10,
        Standaard = 11,
        Altijd = 12,
        Betalend = 13,
        BTaarVoorwaarden = 14,
        VerleggingBinnenlandseOmzet = 15
    }
}
