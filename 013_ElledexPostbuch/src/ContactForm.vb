''' <summary>
''' Declares the ContactForm class, which defines no members of its own here.
''' </summary>
Public Class ContactForm

End Class
