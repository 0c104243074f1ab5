Imports Microsoft.Win32

''' <summary>
''' The Options window (Form3) and the how-to (Form4).
''' </summary>
Public Class OptionsTests

    ''' <summary>
    ''' Saves My.Settings first, so the values a test set in memory become the stored state, and a
    ''' later Reload can only differ from them if Form3 wrote something. It returns the default
    ''' Form3 instance, which is a newly created form after Forms.Form3 = Nothing.
    ''' </summary>
    Private Shared Function Shown() As Form3
        JumpPad.My.Settings.Save()
        Forms.Form3.Show()
        Return Forms.Form3
    End Function

    <Fact>
    Public Sub EachOptionIsSavedWhenChangedAndIsBackAfterARestart()
        OnForms(Sub()
                    Dim Options As Form3 = Shown()
                    ' The controls map one to one onto the first Assert: the lower-right radio to
                    ' BottomRight, NumericUpDown1 to HSPixels, CheckBox1 to CheckBox4 to
                    ' DimScreen, UseAero, RefreshIcons and UseShortPath, RadioButton2 to TileSize
                    ' stored as False, CheckBox5 to CustomTileSize, and TextBox1 to CustomTile as
                    ' the number 40.
                    Options.RadioButtonLowerRight.Checked = True
                    Options.NumericUpDown1.Value = 12
                    Options.CheckBox1.Checked = False
                    Options.CheckBox2.Checked = True
                    Options.CheckBox3.Checked = True
                    Options.CheckBox4.Checked = True
                    Options.RadioButton2.Checked = True
                    Options.CheckBox5.Checked = True
                    Options.TextBox1.Text = "40"
                    LeftClick(Options.Button8)
                    Dim Saved = JumpPad.My.Settings
                    ' Reload drops the in-memory values and reads the stored ones, so the Assert
                    ' checks what reached the store.
                    Saved.Reload()
                    Assert.Equal("False,False,False,True,12,False,True,True,True,False,True,40", String.Join(",", Saved.TopLeft, Saved.TopRight, Saved.BottomLeft, Saved.BottomRight, Saved.HSPixels, Saved.DimScreen, Saved.UseAero, Saved.RefreshIcons, Saved.UseShortPath, Saved.TileSize, Saved.CustomTileSize, Saved.CustomTile))
                    ' Setting the default instance to Nothing disposes it, so the next Shown
                    ' builds a new Form3 that has to fill its controls from the stored settings;
                    ' NumericUpDown1.Value is a Decimal and joins as 12.
                    Forms.Form3 = Nothing
                    Options = Shown()
                    Assert.Equal("True,12,False,True,True,True,True,True,40", String.Join(",", Options.RadioButtonLowerRight.Checked, Options.NumericUpDown1.Value, Options.CheckBox1.Checked, Options.CheckBox2.Checked, Options.CheckBox3.Checked, Options.CheckBox4.Checked, Options.RadioButton2.Checked, Options.CheckBox5.Checked, Options.TextBox1.Text))
                End Sub)
    End Sub

    <Fact>
    Public Sub ACustomSizeOfZeroLeavesCustomSizeOff()
        OnForms(Sub()
                    JumpPad.My.Settings.CustomTileSize = True
                    Dim Options As Form3 = Shown()
                    ' Shown stored CustomTileSize as True, yet the form must come up with
                    ' CheckBox5 unchecked and must have stored False, which the Reload below reads
                    ' back.
                    Assert.False(Options.CheckBox5.Checked)
                    JumpPad.My.Settings.Reload()
                    Assert.False(JumpPad.My.Settings.CustomTileSize)
                End Sub)
    End Sub

    <Fact>
    Public Sub SaveAndCloseHideOptionsAndItsTitleStripDragsIt()
        OnForms(Sub()
                    Dim Options As Form3 = Shown()
                    ' Save and the close picture only hide Options, so Show brings back the same
                    ' instance.
                    LeftClick(Options.ButtonBlue1)
                    Assert.False(Options.Visible)
                    Options.Show()
                    LeftClick(Options.PictureBox2)
                    Assert.False(Options.Visible)
                    Options.Show()
                    Dim Start As Point = Options.Location
                    Cursor.Position = Options.PointToScreen(New Point(30, 5))
                    ' Drag trace: press at client 30,5, then move 40 right and 25 down with the
                    ' button held (client 70,30), then release, then make the same move again with
                    ' no button. Only the first move may count, so the window ends at Start plus
                    ' 40,25, not plus 80,50.
                    Raise(Options.PictureBox3, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 5, 0))
                    Cursor.Position += New Size(40, 25)
                    Raise(Options.PictureBox3, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 70, 30, 0))
                    Raise(Options.PictureBox3, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 70, 30, 0))
                    Cursor.Position += New Size(40, 25)
                    Raise(Options.PictureBox3, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 110, 55, 0))
                    Assert.Equal(Start + New Size(40, 25), Options.Location)
                End Sub)
    End Sub

    <Fact>
    Public Sub TheSaveButtonShowsItsOverDownAndUpImages()
        OnForms(Sub()
                    Dim Save As ButtonBlue = Shown().ButtonBlue1
                    Dim Inside As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                    Raise(Save, "OnMouseEnter", EventArgs.Empty)
                    Assert.Same(Save.OverImage, Save.BackgroundImage)
                    ' Inside, at 5,5, lies in ClientRectangle, so after the release ButtonBlue
                    ' returns to OverImage rather than UpImage.
                    Raise(Save, "OnMouseDown", Inside)
                    Assert.Same(Save.DownImage, Save.BackgroundImage)
                    Raise(Save, "OnMouseUp", Inside)
                    Assert.Same(Save.OverImage, Save.BackgroundImage)
                    Raise(Save, "OnMouseLeave", EventArgs.Empty)
                    Assert.Same(Save.UpImage, Save.BackgroundImage)
                End Sub)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    Public Sub ChooseFolderTakesTheDialogsFolderForThePadAndResetClearsIt(ByVal Slot As Integer)
        OnForms(Sub()
                    Dim Folder As String = Data & "/tools"
                    Directory.CreateDirectory(Folder)
                    Dim Options As Form3 = Shown()
                    ' Slot - 1 indexes the buttons, the pad's pC1 to pC6 and the setting name
                    ' alike; for example, Slot 3 gives Button3, pC3 and CustomFolder3.
                    Dim Choose As Button = {Options.Button1, Options.Button2, Options.Button3, Options.Button4, Options.Button5, Options.Button6}(Slot - 1)
                    ' The second lambda answers the folder dialog that the click opens: it sets
                    ' fbd to the folder and presses the accept button.
                    Answering(Sub() LeftClick(Choose), Sub(Dialog)
                                                           Options.fbd.SelectedPath = Folder
                                                           Dialog.AcceptButton.PerformClick()
                                                       End Sub)
                    ' The button then shows the folder's last name and a 16-pixel icon.
                    Assert.Equal("tools", Choose.Text)
                    Assert.Equal(16, Choose.Image.Width)
                    JumpPad.My.Settings.Reload()
                    Assert.Equal(Folder, JumpPad.My.Settings("CustomFolder" & Slot))
                    Dim Pad As aForm2 = Forms.aForm2
                    Pad.Show()
                    Assert.Equal(Folder, {Pad.pC1, Pad.pC2, Pad.pC3, Pad.pC4, Pad.pC5, Pad.pC6}(Slot - 1).Tag)
                    LeftClick(Options.Button7)
                    ' A cancelled dialog stores no folder, not even the one chosen before the reset.
                    Answering(Sub() LeftClick(Choose), Sub(Dialog) Dialog.CancelButton.PerformClick())
                    Assert.Equal("Choose Folder", Choose.Text)
                    JumpPad.My.Settings.Reload()
                    Assert.Equal("", JumpPad.My.Settings("CustomFolder" & Slot))
                End Sub)
    End Sub

    <Fact>
    Public Sub StartWithWindowsWritesTheRunValueAndUncheckingRemovesIt()
        OnForms(Sub()
                    Dim Options As Form3 = Shown()
                    Dim Run As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"
                    ' MessageOf gives the text of the message that the change shows. Checking the
                    ' box must write a JumpPad value holding the executable's path under the
                    ' current user's Run key, and unchecking must remove it, so GetValue returns
                    ' Nothing.
                    Assert.Equal("JumpPad has been set to run on Windows Startup.", MessageOf(Sub() Options.CheckBox6.Checked = True))
                    Assert.Equal(Application.ExecutablePath, Registry.CurrentUser.OpenSubKey(Run).GetValue("JumpPad"))
                    Assert.Equal("JumpPad has been removed from Windows Startup.", MessageOf(Sub() Options.CheckBox6.Checked = False))
                    Assert.Null(Registry.CurrentUser.OpenSubKey(Run).GetValue("JumpPad"))
                End Sub)
    End Sub

    <Fact>
    Public Sub PictureBox4BringsTheHowToBackOnTheNextLoadAndClosingItClearsTheFlag()
        OnForms(Sub()
                    ' With the flag cleared first, clicking PictureBox4 must not show the how-to
                    ' at once. Only the next Form3 shows it, on its load, and Form4's Button1 then
                    ' clears and saves the flag again.
                    JumpPad.My.Settings.ShowHowto = False
                    LeftClick(Shown().PictureBox4)
                    Assert.False(Forms.Form4.Visible)
                    Forms.Form3 = Nothing
                    Shown()
                    Dim HowTo As Form4 = Forms.Form4
                    Assert.True(HowTo.Visible)
                    HowTo.Button1.PerformClick()
                    Assert.False(HowTo.Visible)
                    JumpPad.My.Settings.Reload()
                    Assert.False(JumpPad.My.Settings.ShowHowto)
                End Sub)
    End Sub
End Class
