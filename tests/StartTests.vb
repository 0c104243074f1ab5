Imports JumpPad.My

''' <summary>
''' Saves HSPixels as 9, then runs the program's Main on the forms' thread. Half a second in, a
''' timer records Form3's visibility and NumericUpDown1 value, Form4's visibility and whether Timer1
''' runs, then clicks ButtonRed1, so Main must return before the assertion runs.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartsWithOptionsLoadedAndHiddenTheHowToShownAndEndsWithExit()
        OnForms(Sub()
                    Settings.HSPixels = 9
                    Settings.Save()
                    Dim Seen As String = Nothing
                    Dim Check As New Windows.Forms.Timer()
                    Check.Interval = 500
                    AddHandler Check.Tick, Sub()
                                               Check.Stop()
                                               ' Read before the click, since the click may close
                                               ' these forms.
                                               Seen = String.Join(",", Forms.Form3.Visible, Forms.Form3.NumericUpDown1.Value, Forms.Form4.Visible, Forms.Form3.Timer1.Enabled)
                                               LeftClick(Forms.Form3.ButtonRed1)
                                           End Sub
                    Check.Start()
                    MyApplication.Main(New String() {})
                    ' Seen stays Nothing if the timer never ticked.
                    Assert.Equal("False,9,True,True", Seen)
                End Sub)
    End Sub
End Class
