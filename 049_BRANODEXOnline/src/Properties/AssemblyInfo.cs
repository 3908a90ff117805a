using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("BRANODEX.Tests")]
