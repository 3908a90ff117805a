/*
 * Holds one row comparing a real amount with a budget amount, with lazily built natural-sort
 * wrappers over its journal code, description and bridge code strings.
 */
using BRANODEX.Domain;

namespace PM_TordeLix
{
    public class CompareData
    {
        private NaturalSortableObject sortableJournalCode;
        public string JournalCode { get; set; }
        public string AccountDescription { get; set; }
        public string Description { get; set; }
        public string BridgeCode { get; set; }
        public string BridgeDescription { get; set; }
        public double AmountReal { get; set; }
        public double AmountBudget { get; set; }
        public string PLB { get; set; }
        public double Difference { get; set; }
        public double? Percentage { get; set; }

        public NaturalSortableObject SortableJournalCode
        {
            get
            {
                // Built on first read and reused afterwards. The lambda is handed over instead of
                // the string, so JournalCode is read whenever the wrapper calls it, not when the
                // wrapper is built.
                return sortableJournalCode ??
                    (sortableJournalCode = new NaturalSortableObject(() => JournalCode));
            }
        }

        private NaturalSortableObject sortableDescription;
        public NaturalSortableObject SortableDescription
        {
            get
            {
                return sortableDescription ??
                    (sortableDescription = new NaturalSortableObject(() => Description));
            }
        }

        private NaturalSortableObject sortableBridgeCode;
        public NaturalSortableObject SortableBridgeCode
        {
            get
            {
                return sortableBridgeCode ??
                    (sortableBridgeCode = new NaturalSortableObject(() => BridgeCode));
            }
        }

        public CompareData()
        {
            Difference = 0;
            // Percentage is nullable but starts at zero, not null, so a new row reports 0 until a
            // caller assigns another value.
            Percentage = 0;
        }
    }
}
