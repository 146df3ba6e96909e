''' <summary>
''' Declares a class with no members of its own in this body.
''' </summary>
Public Class HilfeProgrammer

End Class
