/*
 * Commands implementing this contract expose a read-only Relatie and FriendlyNameObjectReference
 * string.
 */
using System.Runtime.CompilerServices;

using BRANODEX.Domain;

namespace BRANODEX.Synchronization.PmOnline
{
    public interface IRecordCommand
    {
        Relatie Relatie { get; }

        string FriendlyNameObjectReference { get; }
    }
}
