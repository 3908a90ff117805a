using System.Runtime.CompilerServices;

// The client and its HTTP set-up are internal; the tests reach them to point the client at a
// local server.
[assembly: InternalsVisibleTo("BRANODEX.Tests")]
