using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{


    ///////////////////////////////////////////////////////////
    public interface ISalutationProvider
    {
        /////////////////////////////////////////////////////////////
        IEnumerable<ISalutation> GetSalutations();

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ISalutation>> GetSalutationsAsync(
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<ISalutation> GetSalutations(
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<ISalutation>> GetSalutationsAsync(
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        ISalutation GetSalutation(
          Guid salutationId
        );

        /////////////////////////////////////////////////////////////
        Task<ISalutation> GetSalutationAsync(
          Guid salutationId,
          CancellationToken cancellationToken = default
        );

    } // public interface ISalutationProvider
}
