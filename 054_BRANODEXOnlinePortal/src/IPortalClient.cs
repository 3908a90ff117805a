using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Portal
{
    public interface IPortalClient
    {
        IEnumerable<ILicensee> GetLicensees();

        IEnumerable<ILicensee> SearchLicensees(string query);

        Task<ILicensee> GetLicenseeByLicenseeNumberAsync(string licenseeNumber, CancellationToken cancellationToken = default);
    }
}
