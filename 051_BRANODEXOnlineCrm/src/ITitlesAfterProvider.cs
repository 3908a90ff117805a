using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{


    ///////////////////////////////////////////////////////////
    public interface ITitlesAfterProvider
    {
        /////////////////////////////////////////////////////////////
        IEnumerable<ITitlesAfter> GetTitlesAfter();

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<ITitlesAfter> GetTitlesAfter(
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        ITitlesAfter GetTitlesAfter(
          Guid titlesAfterId
        );

        /////////////////////////////////////////////////////////////
        Task<ITitlesAfter> GetTitlesAfterAsync(
          Guid titlesAfterId,
          CancellationToken cancellationToken = default
        );

    } // public interface ITitlesAfterProvider
}
