using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{


    ///////////////////////////////////////////////////////////
    public interface IPersonProvider
    {
        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> GetPersons();

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> GetPersonsAsync(
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> GetPersons(
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> GetPersonsAsync(
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IPerson GetPerson(
          Guid personId
        );

        /////////////////////////////////////////////////////////////
        Task<IPerson> GetPersonAsync(
          Guid personId,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        Uri GetPersonUri(
          Guid personId
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          string query
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          string query,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          IDictionary<string, IEnumerable<string>> filters
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          IDictionary<string, IEnumerable<string>> filters,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          string query,
          IDictionary<string, IEnumerable<string>> filters
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          string query,
          IDictionary<string, IEnumerable<string>> filters,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          string query,
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          string query,
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          IDictionary<string, IEnumerable<string>> filters,
          int pageNumber, int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          IDictionary<string, IEnumerable<string>> filters,
          int pageNumber, int pageSize,
          CancellationToken cancellationToken = default
        );

        /////////////////////////////////////////////////////////////
        IEnumerable<IPerson> SearchPersons(
          string query,
          IDictionary<string, IEnumerable<string>> filters,
          int pageNumber,
          int pageSize
        );

        /////////////////////////////////////////////////////////////
        Task<IEnumerable<IPerson>> SearchPersonsAsync(
          string query,
          IDictionary<string, IEnumerable<string>> filters,
          int pageNumber,
          int pageSize,
          CancellationToken cancellationToken = default
        );

    } // public interface IPersonProvider
}
