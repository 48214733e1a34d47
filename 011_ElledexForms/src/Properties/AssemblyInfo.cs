using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("Elledex.Tests")]
