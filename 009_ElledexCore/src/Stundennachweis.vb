' Declares the public class Stundennachweis, which holds no members or behavior.
Namespace Elledex.Core
Public Class Stundennachweis

End Class
End Namespace
