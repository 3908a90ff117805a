/*
 * Work code groups numbered 1 to 9 with no zero member, so a default-initialised field holds no
 * named value.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    public enum Werkcodegroepcode
    {
        Jaarrekening = 1,

        Controle = 2,

        Administratie = 3,

        Aangiftes = 4,

        Salarisverwerking = 5,
        
        Trust = 6,

        Advies = 7,

        AuditPlan = 8,

        Overige = 9
    }
}
