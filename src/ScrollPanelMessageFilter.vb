Namespace CompanyUtils.Forms

    ''' <summary>
    ''' Lets the mouse wheel scroll a panel while the pointer is over it, whichever control has
    ''' the focus.
    ''' </summary>
    Public Class ScrollPanelMessageFilter
        Implements IMessageFilter

        Private Const WM_MOUSEWHEEL As Integer = &H20A

        Private _Panel As Panel

        Public Sub New(ByVal Panel As Panel)
            _Panel = Panel
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> WM_MOUSEWHEEL Then Return False
            ' The pointer is read where it stands: Mono gives this message's lParam in client
            ' coordinates, where Windows gives screen coordinates.
            If Not _Panel.RectangleToScreen(_Panel.ClientRectangle).Contains(Control.MousePosition) Then Return False
            ' The high word of wParam is the wheel's signed delta.
            Dim Delta As Integer = CInt(m.WParam.ToInt64() << 32 >> 32) >> 16
            ' AutoScrollPosition reads negative and is set positive.
            _Panel.AutoScrollPosition = New Point(-_Panel.AutoScrollPosition.X, -_Panel.AutoScrollPosition.Y - Delta)
            Return True
        End Function
    End Class
End Namespace
