/*
 * Shape shared by requests and responses: a URI, a parsed query, and headers and properties that
 * can each hold several values.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    public interface IMessage
    {
        Uri Uri { get; }
        IQuery Query { get; }
        IDictionary<string, IEnumerable<string>> Headers { get; }
        IDictionary<string, IEnumerable<string>> Properties { get; }
    }
}
