Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Text
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: one thread that owns JumpPad's forms (My.Forms keeps one set of default
''' instances a thread), a fresh state for each test, and the files the tests make.
''' </summary>
Friend Module Support

    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Owner As Thread = StartOwner()

    Private Declare Function symlink Lib "libc" (ByVal Target As String, ByVal Link As String) As Integer
    Private Declare Function chmod Lib "libc" (ByVal Path As String, ByVal Mode As Integer) As Integer

    Private Function StartOwner() As Thread
        Dim T As New Thread(Sub()
                                For Each Item As Action In Work.GetConsumingEnumerable()
                                    Item()
                                Next
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.IsBackground = True
        T.Start()
        Return T
    End Function

    ''' <summary>
    ''' Runs a test's body on the forms' thread, from a fresh state.
    ''' </summary>
    Public Sub OnForms(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             Fresh()
                             Body()
                         Catch ex As Exception
                             Failure = ex
                         Finally
                             Done.Set()
                         End Try
                     End Sub)
            Done.Wait()
        End Using
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Public ReadOnly Property Forms() As JumpPad.My.MyProject.MyForms
        Get
            Return JumpPad.My.MyProject.Forms
        End Get
    End Property

    Private Sub Fresh()
        Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Width \ 2, Screen.PrimaryScreen.Bounds.Height \ 2)
        Forms.aForm2 = Nothing
        Forms.Form1 = Nothing
        Forms.Form3 = Nothing
        Forms.Form4 = Nothing
        ' Each pad that was activated left its wheel filter behind, in this list of Mono's.
        CType(GetType(Application).GetField("message_filters", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList).Clear()
        JumpPad.My.Settings.Reset()
        For Each Folder As String In New String() {Fav, Data}
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Next
        Directory.CreateDirectory(Data)
        Environment.SetEnvironmentVariable("ALLUSERSPROFILE", Data & "/profile")
    End Sub

    ''' <summary>
    ''' The pad's Fav folder, beside the program.
    ''' </summary>
    Public ReadOnly Property Fav() As String
        Get
            Return Application.StartupPath & "/fav"
        End Get
    End Property

    ''' <summary>
    ''' The test's own files, in lower case like every path that JumpPad lists.
    ''' </summary>
    Public ReadOnly Property Data() As String
        Get
            Return Application.StartupPath & "/data"
        End Get
    End Property

    ''' <summary>
    ''' %ALLUSERSPROFILE%\Microsoft\Windows\Start Menu, made in lower case and reachable in
    ''' the spelling that JumpPad asks for too.
    ''' </summary>
    Public Function StartMenu() As String
        Dim Folder As String = Data & "/profile"
        For Each Part As String In New String() {"Microsoft", "Windows", "Start Menu"}
            Directory.CreateDirectory(Folder & "/" & Part.ToLower())
            symlink(Part.ToLower(), Folder & "/" & Part)
            Folder &= "/" & Part.ToLower()
        Next
        Return Folder
    End Function

    ''' <summary>
    ''' A program that leaves a file beside itself, named after it with ".ran", when it runs.
    ''' </summary>
    Public Function Program(ByVal Path As String) As String
        Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
        File.WriteAllText(Path, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
        chmod(Path, &H1ED)
        Return Path
    End Function

    ''' <summary>
    ''' A shortcut as Windows writes one: Shell Link header, LinkInfo with the local base path,
    ''' then the description and the working directory in Unicode.
    ''' </summary>
    Public Function Shortcut(ByVal Path As String, ByVal Target As String, Optional ByVal Description As String = "", Optional ByVal WorkingDirectory As String = "") As String
        Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
        Using Writer As New BinaryWriter(File.Create(Path))
            Writer.Write(&H4C)
            Writer.Write(New Guid("00021401-0000-0000-c000-000000000046").ToByteArray())
            Writer.Write(&H2 Or &H4 Or &H10 Or &H80)
            Writer.Write(New Byte(51) {})
            Dim BasePath() As Byte = Encoding.Default.GetBytes(Target & vbNullChar)
            Writer.Write(&H1C + 17 + BasePath.Length + 1)
            For Each Field As Integer In New Integer() {&H1C, 1, &H1C, &H1C + 17, 0, &H1C + 17 + BasePath.Length}
                Writer.Write(Field)
            Next
            Writer.Write(New Byte() {17, 0, 0, 0, 3, 0, 0, 0, 0, 0, 0, 0, 16, 0, 0, 0, 0})
            Writer.Write(BasePath)
            Writer.Write(CByte(0))
            For Each Text As String In New String() {Description, WorkingDirectory}
                Writer.Write(CShort(Text.Length))
                Writer.Write(Encoding.Unicode.GetBytes(Text))
            Next
            Writer.Write(0)
        End Using
        Return Path
    End Function

    ''' <summary>
    ''' Lets the forms' messages and timers run until Condition holds or Seconds pass.
    ''' </summary>
    Public Function PumpUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Double = 5) As Boolean
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do
            Application.DoEvents()
            If Condition() Then Return True
            Thread.Sleep(10)
        Loop While Now < Deadline
        Return False
    End Function

    ''' <summary>
    ''' Raises a control's event as a user's action does, through its protected On... method.
    ''' </summary>
    Public Sub Raise(ByVal Control As Object, ByVal Method As String, ByVal Args As EventArgs)
        Control.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Control, New Object() {Args})
    End Sub

    ''' <summary>
    ''' Drags a file from a window of the test's own onto Target with the X pointer, as a user
    ''' drags one from a file manager: the button is held, the pointer moved in steps, then let go.
    ''' </summary>
    Public Sub DragFileOnto(ByVal Path As String, ByVal Target As Control)
        Using Source As New Form()
            Source.StartPosition = FormStartPosition.Manual
            Source.Bounds = New Rectangle(Screen.PrimaryScreen.Bounds.Width - 200, Screen.PrimaryScreen.Bounds.Height - 200, 100, 100)
            AddHandler Source.MouseDown, Sub() Source.DoDragDrop(New DataObject(DataFormats.FileDrop, New String() {Path}), DragDropEffects.Copy)
            Source.Show()
            ' Gives the X server time to map the window before the button goes down on it.
            PumpUntil(Function() False, 0.3)
            Dim From As Point = Source.PointToScreen(New Point(50, 50))
            Dim Over As Point = Target.PointToScreen(New Point(Target.Width \ 2, Target.Height \ 2))
            Cursor.Position = From
            Dim Steps As New StringBuilder("mousedown 1 sleep 0.3")
            For Part As Integer = 1 To 4
                Steps.AppendFormat(" mousemove {0} {1} sleep 0.2", From.X + (Over.X - From.X) * Part \ 4, From.Y + (Over.Y - From.Y) * Part \ 4)
            Next
            Dim Drag As Process = Process.Start("xdotool", Steps.ToString() & " mouseup 1")
            PumpUntil(Function() Drag.HasExited, 10)
        End Using
    End Sub

    Public Sub LeftClick(ByVal Control As Control)
        Raise(Control, "OnClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    ''' <summary>
    ''' Does Action and answers the modal window that it opens with Answer.
    ''' </summary>
    Public Sub Answering(ByVal Action As Action, ByVal Answer As Action(Of Form))
        Dim Watch As New Windows.Forms.Timer()
        Watch.Interval = 50
        AddHandler Watch.Tick, Sub()
                                   For Each Open As Form In Application.OpenForms
                                       If Open.Modal Then
                                           Watch.Stop()
                                           Answer(Open)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Watch.Start()
        Action()
        Watch.Dispose()
    End Sub

    ''' <summary>
    ''' Does Action and gives the text of the message box it shows, closing it.
    ''' </summary>
    Public Function MessageOf(ByVal Action As Action) As String
        Dim Text As String = Nothing
        Answering(Action, Sub(Box)
                              Text = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)
                              Box.Close()
                          End Sub)
        Return Text
    End Function
End Module
