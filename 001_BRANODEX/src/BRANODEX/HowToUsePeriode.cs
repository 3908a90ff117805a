/*
 * Carries a period number, a usePeriodeAs mode and a GetThisPeriodeFromBase value.
 */
using BB_Library;

namespace BRANODEX
{
    public class HowToUsePeriode
    {
        public int Periode { get; set; }
        public usePeriodeAs UseThisPeriodeAs { get; set; }
        public int GetThisPeriodeFromBase { get; set; }
    }
}
