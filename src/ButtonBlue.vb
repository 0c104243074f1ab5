''' <summary>
''' Options' Save button. It shows OverImage while the pointer is over it, DownImage while it is
''' pressed and UpImage otherwise.
''' </summary>
Public Class ButtonBlue
    Inherits System.Windows.Forms.Button

    Private _UpImage As Image
    Private _OverImage As Image
    Private _DownImage As Image

    Public Property UpImage() As Image
        Get
            Return _UpImage
        End Get
        Set(ByVal value As Image)
            _UpImage = value
        End Set
    End Property

    Public Property OverImage() As Image
        Get
            Return _OverImage
        End Get
        Set(ByVal value As Image)
            _OverImage = value
        End Set
    End Property

    Public Property DownImage() As Image
        Get
            Return _DownImage
        End Get
        Set(ByVal value As Image)
            _DownImage = value
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        BackgroundImage = OverImage
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        BackgroundImage = UpImage
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        BackgroundImage = DownImage
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Released over the button, the pointer is still over it.
        If ClientRectangle.Contains(e.Location) Then
            BackgroundImage = OverImage
        Else
            BackgroundImage = UpImage
        End If
    End Sub
End Class
