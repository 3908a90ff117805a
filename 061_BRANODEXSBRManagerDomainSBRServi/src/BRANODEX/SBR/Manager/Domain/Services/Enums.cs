/*
 * Three domain enums; only BerichtStatus is a combinable bit-flag set.
 */
using System;

namespace BRANODEX.SBR.Manager.Domain.Services
{
    /// <summary>
    /// Each value is a distinct power of two, so statuses OR together; Onbekend (0) means no flag.
    /// </summary>
    [Flags]
    public enum BerichtStatus
    {
        Onbekend = 0,
        Gegenereerd = 1,
        Gerenderd = 2,
        Verzonden = 4,
        Geannuleerd = 8
    }
    public enum OBCategorie
    {
        Aangifte,
        Correctie
    }
    /// <summary>
    /// Implicit values 0–4 follow declaration order; reordering changes the numbers.
    /// </summary>
    public enum OBAangiftePeriode
    {
        Maandelijks,
        Kwartaal,
        Jaarlijks,
        Boekjaarkwartaal,
        Tweemaandelijks
    }
}
