''' <summary>
''' Options' Exit button: a ButtonBlue that the designer gives red images.
''' </summary>
Public Class ButtonRed
    Inherits ButtonBlue

End Class
