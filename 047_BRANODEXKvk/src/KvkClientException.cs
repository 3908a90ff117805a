using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Kvk;

/// <summary>
/// Base of the register client's exceptions; carries the errors the service returned, if any.
/// </summary>
public class KvkClientException : Exception
{
    public KvkClientException(string message) : this(message, Array.Empty<Error>())
    {
    }

    public KvkClientException(string message, IEnumerable<Error> errors) : base(message)
    {
        Errors = errors?.ToArray() ?? Array.Empty<Error>();
    }

    public KvkClientException(string message, Exception innerException) : this(message, innerException, Array.Empty<Error>())
    {
    }

    public KvkClientException(string message, Exception innerException, IEnumerable<Error> errors) : base(message, innerException)
    {
        Errors = errors?.ToArray() ?? Array.Empty<Error>();
    }

    public IEnumerable<Error> Errors { get; }
}
