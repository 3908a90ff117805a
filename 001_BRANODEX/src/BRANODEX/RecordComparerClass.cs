/*
 * Orders dtWinstRow objects by Bedrag, smallest first, and treats equal amounts as equal, so a
 * sort using this comparer puts lower amounts first.
 */
using BB_Library;
using System.Collections;

namespace BRANODEX
{
    public class RecordComparerClass : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            OmzetVsKosten.dtWinstRow rx = x as OmzetVsKosten.dtWinstRow;
            OmzetVsKosten.dtWinstRow ry = y as OmzetVsKosten.dtWinstRow;
            if (rx.Bedrag < ry.Bedrag)
                return (-1);
            else if (rx.Bedrag > ry.Bedrag)
                return (1);
            else
                return (0);
        }
    }
}
