using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{


    ///////////////////////////////////////////////////////////
    public interface ITitlesBeforeProvider
    {
        /////////////////////////////////////////////////////////////
        IEnumerable<ITitlesBefore> GetTitlesBefore();

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<ITitlesBefore> GetTitlesBefore(
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        ITitlesBefore GetTitlesBefore(
          Guid titlesBeforeId
        );

        /////////////////////////////////////////////////////////////
        Task<ITitlesBefore> GetTitlesBeforeAsync(
          Guid titlesBeforeId,
          CancellationToken cancellationToken = default
        );

    } // public interface ITitlesBeforeProvider
}
