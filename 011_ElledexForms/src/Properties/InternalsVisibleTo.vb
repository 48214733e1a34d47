' The tests reach the forms' controls, which the designer code declares Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Elledex.Tests")>
