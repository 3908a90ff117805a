using System.Collections.Generic;
using System.Linq;
using BRANODEX.Domain;

namespace BusinessLogic
{
    /// <summary>
    /// Loads all SBI codes once at construction and links them into a tree by code length, so the
    /// hierarchy relies on the codes being ordered by Code.
    /// </summary>
    public class SbiCodeService
    {
        private Entities dbContext;

        private List<SbiCode> sbiCodes;

        public SbiCodeService(Entities dbContext)
        {
            this.dbContext = dbContext;
            // Ordering by Code puts every parent directly before its children, for example "01"
            // before "011" before "0111", which GetRootCodes relies on.
            sbiCodes = dbContext.SbiCodes
                .AsNoTracking()
                .OrderBy(s => s.Code)
                .ToList();
        }

        public List<SbiCodeGroep> GetCodeGroepen()
        {
            return dbContext.SbiCodeGroepen
                .AsNoTracking()
                .OrderBy(s => s.ID)
                .ToList();
        }

        public List<SbiCode> GetRootCodes()
        {
            if (sbiCodes == null || sbiCodes.Count == 0) { return null; }

            var stack = new Stack<SbiCode>();
            // Starts at the second code because the first has no predecessor and is left as a
            // root.
            for (int i = 1; i < sbiCodes.Count; i++)
            {
                var sbiCode = sbiCodes[i];
                var previousSbiCode = sbiCodes[i - 1];

                // Because it is checked that the previous sbiCode can’t be empty 
                // (at least one sbiCode exists to get here)
                // all codes without a parent must be a root code
                // codes with a longer code length than the previous are coming from a deeper level
                // so add the parent of the previous sbiCode to the parent stack
                if (sbiCode.Code.Length > previousSbiCode.Code.Length)
                {
                    sbiCode.Parent = previousSbiCode;
                    // Saves the previous code's parent, so a later shorter code can climb back to
                    // the matching level.
                    stack.Push(previousSbiCode.Parent);
                }
                // codes with the same code length have the same parent
                else if (sbiCode.Code.Length == previousSbiCode.Code.Length)
                {
                    sbiCode.Parent = previousSbiCode.Parent;
                }
                // a code with a shorter code is from a higher level
                else
                {
                    // Go up the stack until we found the parent at the right level
                    // the parent will have a code which is shorter than the current code
                    var sbiCodeParent = stack.Pop();
                    // Pops until a parent shorter than the current code is found; a null entry
                    // from the stack stops the climb and makes the code a root.
                    while (sbiCodeParent != null && sbiCodeParent.Code.Length >= sbiCode.Code.Length)
                    {
                        sbiCodeParent = stack.Pop();
                    }

                    sbiCode.Parent = sbiCodeParent;
                }

                // Only the root codes have no parent
                if (sbiCode.Parent != null)
                {
                    sbiCode.Parent.Children.Add(sbiCode);
                }
            }

            // The Parent and Children links are added to the cached list, so calling this twice
            // adds each child to Children a second time.
            return sbiCodes.Where(s => s.Parent == null).ToList();
        }
        public List<SbiCode> GetLeafCodes()
        {
            if (sbiCodes == null || sbiCodes.Count == 0) { return null; }

            return sbiCodes.Where(c => c.HasChildren == false).ToList();
        }

    }
}
