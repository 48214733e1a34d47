// The tests reach the screens' controls, which the designer code declares internal.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Elledex.Tests")]
