' Runs a screen-corner launcher together with its settings window. Timer1 polls the cursor. When
' the cursor is within HSPixels of an enabled corner of the primary screen and aForm2 is hidden,
' RunApp can cover the screen with Form1 and then shows aForm2 on top. Every option lives in
' My.Settings: Load copies the settings into the controls, and each control's handler writes its
' value back and saves at once. Setting a control in Load raises its handler, so loading can
' itself save settings. After Load the form hides but stays alive for the timer.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class Form3

    ''' <summary>
    ''' Laid out sequentially, with the two strings held as fixed-size inline character buffers.
    ''' This lets SHGetFileInfo fill the structure in place through the ByRef parameter; CharSet
    ''' Auto must agree with the Auto declaration below.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure SHFILEINFO
        Dim hIcon As IntPtr
        Dim iIcon As Int32
        Dim dwAttributes As UInt32
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Dim szTypeName As String
    End Structure

#Region "GetFileInfo"
    ''' <summary>
    ''' Declare Auto binds the ANSI or Unicode entry point of SHGetFileInfo to match the platform's
    ''' string marshalling; cbFileInfo should be the marshalled size of SHFILEINFO.
    ''' </summary>
    Declare Auto Function SHGetFileInfo Lib "Shell32" ( _
    ByVal pszPath As String, _
    ByVal dwFileAttributes As Integer, _
    ByRef psfi As SHFILEINFO, _
    ByVal cbFileInfo As Integer, _
    ByVal uFlags As Integer) As IntPtr
#End Region

    Private Sub Autostart()
        ' The value is the full path of the running executable, so Windows starts this same file
        ' at logon.
        Dim applicationPath As String = Application.ExecutablePath
        RunAtStartup(Application.ProductName, applicationPath)
    End Sub

    Private Sub NoAutoStart()
        RemoveValue(Application.ProductName)
    End Sub
    ''' <summary>
    ''' CreateSubKey opens the per-user Run key, or creates it if absent, with write access.
    ''' SetValue then adds or overwrites the value named ApplicationName, so calling this again only
    ''' replaces the path. The message box appears only after the key is closed.
    ''' </summary>
    Public Sub RunAtStartup(ByVal ApplicationName As String, ByVal ApplicationPath As String)
        Dim RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        With RegKey
            RegKey.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            RegKey.SetValue(ApplicationName, ApplicationPath)
            RegKey.Close()
            MsgBox(Application.ProductName & " has been set to run on Windows Startup.", MsgBoxStyle.OkOnly, Application.ProductName)
        End With
    End Sub

    ''' <summary>
    ''' Passing False to DeleteValue means a missing value is ignored rather than raising an error,
    ''' so turning autostart off twice is harmless.
    ''' </summary>
    Public Sub RemoveValue(ByVal ApplicationName As String)
        Dim RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        With RegKey
            RegKey.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            RegKey.DeleteValue(ApplicationName, False)
            RegKey.Close()
            MsgBox(Application.ProductName & " has been removed from Windows Startup.", MsgBoxStyle.OkOnly, Application.ProductName)
        End With
    End Sub

    Private Sub Form3_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Avoid showin form in taskbar
        ShowInTaskbar = False
        ' Owning this form by a FixedToolWindow form with no taskbar button keeps it out of the
        ' taskbar. The owner is created on the first activation only.
        If Owner IsNot Nothing Then Exit Sub
        Dim parentForm As New Form()
        parentForm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        parentForm.ShowInTaskbar = False
        Owner = parentForm
    End Sub

    ' This is Used to Hide the IDE Form
    Function RunningUnderIDE() As Boolean
        ' A debugger attached at any time, not only at launch, counts here; Load uses the result
        ' to decide whether to hide the form.
        Return System.Diagnostics.Debugger.IsAttached
    End Function


    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reload discards any unsaved in-memory changes and rereads the stored values before they
        ' are copied into the controls.
        My.Settings.Reload()
        'HotSpot Options
        NumericUpDown1.Value = My.Settings.HSPixels
        CheckBox1.Checked = My.Settings.DimScreen
        CheckBox2.Checked = My.Settings.UseAero
        ' Checking one corner button runs its handler, which rewrites all four corner flags, so
        ' the later lines read flags that may already have been overwritten.
        RadioButtonUpperLeft.Checked = My.Settings.TopLeft
        RadioButtonUpperRight.Checked = My.Settings.TopRight
        RadioButtonLowerLeft.Checked = My.Settings.BottomLeft
        RadioButtonLowerRight.Checked = My.Settings.BottomRight
        CheckBox3.Checked = My.Settings.RefreshIcons

        ' The two separate Ifs cover both Boolean values, so exactly one tile-size button ends up
        ' checked. Each check also raises that button's handler, which stores TileSize again.
        If My.Settings.TileSize = True Then
            RadioButton1.Checked = True
            RadioButton2.Checked = False
        End If

        If My.Settings.TileSize = False Then
            RadioButton2.Checked = True
            RadioButton1.Checked = False
        End If

        CheckBox4.Checked = My.Settings.UseShortPath
        'Custom Folders
        If My.Settings.CustomFolder1 <> "" Then IconFolder(Button1, My.Settings.CustomFolder1)
        If My.Settings.CustomFolder2 <> "" Then IconFolder(Button2, My.Settings.CustomFolder2)
        If My.Settings.CustomFolder3 <> "" Then IconFolder(Button3, My.Settings.CustomFolder3)
        If My.Settings.CustomFolder4 <> "" Then IconFolder(Button4, My.Settings.CustomFolder4)
        If My.Settings.CustomFolder5 <> "" Then IconFolder(Button5, My.Settings.CustomFolder5)
        If My.Settings.CustomFolder6 <> "" Then IconFolder(Button6, My.Settings.CustomFolder6)

        'Custom Icon Size
        CheckBox5.Checked = My.Settings.CustomTileSize
        ' Assigning the stored size to Text relies on Visual Basic's implicit conversion to a
        ' string.
        TextBox1.Text = My.Settings.CustomTile

        ' A stored size of 0 unchecks the box. Unchecking raises CheckBox5_CheckedChanged, which
        ' saves CustomTileSize as False.
        If My.Settings.CustomTile = 0 Then
            CheckBox5.Checked = False
        End If

        ' ShowHowto stays True once set, so the how-to form opens on every load until something
        ' else clears it.
        If My.Settings.ShowHowto = True Then Form4.Show()
        If RunningUnderIDE() = False Then
            ' The form is hidden rather than closed, so Timer1 keeps polling the hotspot. With a
            ' debugger attached it stays visible. A form shown by Application.Run shows itself
            ' after Load, so the hiding waits until then.
            BeginInvoke(New MethodInvoker(AddressOf HideME))
        End If
    End Sub

    ''' <summary>
    ''' Holds the cursor position from the latest Timer1 tick, in screen coordinates.
    ''' </summary>
    Public MousePos As Point

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Hot Spot Timer
        MousePos = Cursor.Position

        'Check Top Left
        If My.Settings.TopLeft Then
            ' Each corner test uses the primary screen's bounds. For example, with HSPixels 5 the
            ' top-left zone is X ≤ 5 and Y ≤ 5.
            If MousePos.X <= My.Settings.HSPixels Then
                If MousePos.Y <= My.Settings.HSPixels Then
                    ' The visibility check stops RunApp from running again on every tick while the
                    ' cursor rests in the corner.
                    If Not aForm2.Visible Then
                        RunApp()
                    End If
                End If
            End If
        End If

        'Check Lower Left
        If My.Settings.BottomLeft Then
            If MousePos.X <= My.Settings.HSPixels Then
                ' On a primary screen 1080 pixels high with HSPixels 5, the cursor must reach Y ≥
                ' 1075.
                If MousePos.Y >= Screen.PrimaryScreen.Bounds.Height - My.Settings.HSPixels Then
                    If Not aForm2.Visible Then
                        RunApp()
                    End If
                End If
            End If
        End If

        'Check Top Right
        If My.Settings.TopRight Then
            ' On a primary screen 1920 pixels wide with HSPixels 5, the right edge zone starts at
            ' X ≥ 1915.
            If MousePos.X >= Screen.PrimaryScreen.Bounds.Width - My.Settings.HSPixels Then
                If MousePos.Y <= My.Settings.HSPixels Then
                    If Not aForm2.Visible Then
                        RunApp()
                    End If
                End If
            End If
        End If
        'Check Lower Right
        If My.Settings.BottomRight Then
            If MousePos.X >= Screen.PrimaryScreen.Bounds.Width - My.Settings.HSPixels Then
                If MousePos.Y >= Screen.PrimaryScreen.Bounds.Height - My.Settings.HSPixels Then
                    If Not aForm2.Visible Then
                        RunApp()
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub RunApp()
        ' Form1 is sized to the whole primary screen before it is shown, so it covers everything
        ' behind aForm2.
        If My.Settings.DimScreen = True Then
            Application.DoEvents()
            SetForm(Form1)
            Form1.Show()
        End If

        ' A border-less aForm2 is used when UseAero is off; with UseAero on it gets a sizable
        ' frame.
        If My.Settings.UseAero = False Then
            aForm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Else
            aForm2.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        End If


        ' DoEvents processes pending window messages, including those from showing Form1, before
        ' aForm2 appears.
        Application.DoEvents()
        aForm2.Show()
        ' TopMost is set after Show, which keeps aForm2 above Form1 and any other window.
        aForm2.TopMost = True
    End Sub

    ''' <summary>
    ''' Moves the form to the origin and sizes it to the primary screen's full bounds, covering the
    ''' taskbar area too.
    ''' </summary>
    Private Sub SetForm(ByVal Form As Form)
        Form.Top = 0
        Form.Left = 0
        Form.Width = Screen.PrimaryScreen.Bounds.Width
        Form.Height = Screen.PrimaryScreen.Bounds.Height
    End Sub

    ''' <summary>
    ''' Each corner handler writes all four flags, so after any one of them runs exactly one corner
    ''' is enabled in the saved settings.
    ''' </summary>
    Private Sub RadioButtonUpperLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUpperLeft.CheckedChanged
        My.Settings.TopLeft = True
        My.Settings.TopRight = False
        My.Settings.BottomLeft = False
        My.Settings.BottomRight = False
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Every change goes through this method, so each control edit is written to disk at once
    ''' rather than when the form closes.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.Save()
    End Sub

    Private Sub RadioButtonUpperRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUpperRight.CheckedChanged
        My.Settings.TopLeft = False
        My.Settings.TopRight = True
        My.Settings.BottomLeft = False
        My.Settings.BottomRight = False
        SaveSettings()
    End Sub

    Private Sub RadioButtonLowerLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLowerLeft.CheckedChanged
        My.Settings.TopLeft = False
        My.Settings.TopRight = False
        My.Settings.BottomLeft = True
        My.Settings.BottomRight = False
        SaveSettings()
    End Sub

    Private Sub RadioButtonLowerRight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonLowerRight.CheckedChanged
        My.Settings.TopLeft = False
        My.Settings.TopRight = False
        My.Settings.BottomLeft = False
        My.Settings.BottomRight = True
        SaveSettings()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        My.Settings.DimScreen = CheckBox1.Checked
        SaveSettings()
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

        My.Settings.UseAero = CheckBox2.Checked
        SaveSettings()

    End Sub

    Private Sub ButtonBlue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBlue1.Click
        SaveSettings()
        ' Hiding rather than closing keeps Timer1 running, so the hotspot still works.
        Me.Visible = False
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' Value is a Decimal; Convert.ToInt32 rounds to the nearest integer, with halves going to
        ' the even one.
        My.Settings.HSPixels = Convert.ToInt32(NumericUpDown1.Value)
        SaveSettings()
    End Sub

    Private Sub ButtonRed1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRed1.Click
        ' Unlike HideME, Dispose releases this form itself, so it stops serving the hotspot.
        Dispose()
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        HideME()
    End Sub

    Public Sub HideME()
        Me.Visible = False
    End Sub


    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click

    End Sub

    ''' <summary>
    ''' drag is True only between MouseDown and MouseUp on PictureBox3; mousex and mousey hold the
    ''' cursor's offset from the form's top-left corner at the press.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    Private Sub PictureBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown
        drag = True                    'Sets drag to true
        ' Example: with the form's Left at 100 and a press at screen X 130, mousex is 30. Dragging
        ' to X 300 then puts Left at 270, so the grabbed point stays under the cursor.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub PictureBox3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseMove
        If drag Then Me.Top = Windows.Forms.Cursor.Position.Y - mousey
        If drag Then Me.Left = Windows.Forms.Cursor.Position.X - mousex

    End Sub

    Private Sub PictureBox3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseUp
        drag = False                  'Sets drag to false
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        My.Settings.RefreshIcons = CheckBox3.Checked
        SaveSettings()
    End Sub

    ''' <summary>
    ''' TileSize records which of the two tile-size buttons is selected: True for RadioButton1,
    ''' False for RadioButton2.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        My.Settings.TileSize = True
        SaveSettings()
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        My.Settings.TileSize = False
        SaveSettings()
    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        My.Settings.UseShortPath = CheckBox4.Checked
        SaveSettings()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ChooseFolder(Button1)
        ' On a cancelled dialog the Tag is unchanged, so the setting is written again with its
        ' previous value.
        My.Settings.CustomFolder1 = Button1.Tag
        SaveSettings()
    End Sub

    Private Sub ChooseFolder(ByVal Button As System.Windows.Forms.Button)
        ' fbd is shared by all six folder buttons, so SelectedPath starts at the last folder
        ' chosen for any of them. A cancelled dialog leaves the button and its Tag as they are.
        If fbd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' The full path goes in Tag, which the click handlers copy into settings.
        ' GetFileNameWithoutExtension strips anything after the last dot, so a folder named
        ' "my.tools" shows as "my".
        Button.Tag = fbd.SelectedPath
        Button.Text = System.IO.Path.GetFileNameWithoutExtension(fbd.SelectedPath)
        Dim Icon1 As System.Drawing.Icon = ShellIcon.GetSmallIcon(fbd.SelectedPath)
        Button.ImageAlign = ContentAlignment.MiddleLeft
        Button.Image = Icon1.ToBitmap
    End Sub

    ''' <summary>
    ''' Repeats ChooseFolder's button setup for a path read from settings, with no dialog; Load
    ''' calls it for each non-empty custom folder.
    ''' </summary>
    Private Sub IconFolder(ByVal Button As System.Windows.Forms.Button, ByVal Path As String)
        Button.Tag = Path
        Button.Text = System.IO.Path.GetFileNameWithoutExtension(Path)

        Dim Icon1 As System.Drawing.Icon = ShellIcon.GetSmallIcon(Path)
        Button.ImageAlign = ContentAlignment.MiddleLeft
        Button.Image = Icon1.ToBitmap
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ChooseFolder(Button2)
        My.Settings.CustomFolder2 = Button2.Tag
        SaveSettings()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ChooseFolder(Button3)
        My.Settings.CustomFolder3 = Button3.Tag
        SaveSettings()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ChooseFolder(Button4)
        My.Settings.CustomFolder4 = Button4.Tag
        SaveSettings()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ChooseFolder(Button5)
        My.Settings.CustomFolder5 = Button5.Tag
        SaveSettings()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ChooseFolder(Button6)
        My.Settings.CustomFolder6 = Button6.Tag
        SaveSettings()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Clears all six buttons and their stored paths. Since Load skips empty paths, the buttons
        ' still read "Choose Folder" after a restart.
        Button1.Text = "Choose Folder"
        Button1.Image = Nothing
        Button1.Tag = ""
        Button2.Text = "Choose Folder"
        Button2.Image = Nothing
        Button2.Tag = ""
        Button3.Text = "Choose Folder"
        Button3.Image = Nothing
        Button3.Tag = ""
        Button4.Text = "Choose Folder"
        Button4.Image = Nothing
        Button4.Tag = ""
        Button5.Text = "Choose Folder"
        Button5.Image = Nothing
        Button5.Tag = ""
        Button6.Text = "Choose Folder"
        Button6.Image = Nothing
        Button6.Tag = ""
        My.Settings.CustomFolder1 = ""
        My.Settings.CustomFolder2 = ""
        My.Settings.CustomFolder3 = ""
        My.Settings.CustomFolder4 = ""
        My.Settings.CustomFolder5 = ""
        My.Settings.CustomFolder6 = ""
        SaveSettings()
    End Sub

    ''' <summary>
    ''' TextBox1 and Button8 are enabled only while custom tile size is on, so a size can be
    ''' committed only in that mode.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        TextBox1.Enabled = CheckBox5.Checked
        Button8.Enabled = CheckBox5.Checked
        My.Settings.CustomTileSize = CheckBox5.Checked
        SaveSettings()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' TextBox1 edits are stored only here, not as they are typed, so leaving without pressing
        ' Button8 keeps the old size.
        TextBox1.Enabled = CheckBox5.Checked
        My.Settings.CustomTileSize = CheckBox5.Checked
        My.Settings.CustomTile = TextBox1.Text
        SaveSettings()
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ' Setting this flag makes Load show Form4 the next time the settings are loaded.
        My.Settings.ShowHowto = True
        SaveSettings()
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        ' Each change of this box writes or removes the Run value at once, and each path shows a
        ' confirmation message box.
        If CheckBox6.Checked Then
            Autostart()
        Else
            NoAutoStart()
        End If
    End Sub
End Class
