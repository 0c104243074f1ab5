''' <summary>
''' The dim layer: a black, half-transparent form over the primary screen, shown behind the pad.
''' </summary>
Public Class Form1

End Class
