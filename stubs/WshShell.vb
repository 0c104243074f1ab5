' Stand-in for Windows Script Host's WScript.Shell: CreateShortcut reads a shortcut (.lnk) file
' written in the Shell Link binary format. Run as a program with a shortcut's path, it starts that
' shortcut's target in its working directory, as the Windows shell opens a shortcut (stubs/xdg-open
' hands .lnk files to it).
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace IWshRuntimeLibrary

    <ProgId("WScript.Shell")> _
    Public Class WshShell

        Public Function CreateShortcut(ByVal PathLink As String) As WshShortcut
            Return New WshShortcut(PathLink)
        End Function

        Public Shared Function Main(ByVal Args() As String) As Integer
            Dim Link As New WshShortcut(Args(0))
            If Link.TargetPath = "" Then Return 1
            Dim Info As New Diagnostics.ProcessStartInfo(Link.TargetPath)
            Info.UseShellExecute = False
            Info.WorkingDirectory = Link.WorkingDirectory
            Diagnostics.Process.Start(Info)
            Return 0
        End Function
    End Class

    ''' <summary>
    ''' A shortcut's target, working directory and description. Where no shortcut is, all three
    ''' are empty.
    ''' </summary>
    Public Class WshShortcut

        Private Const HasLinkTargetIDList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private Const HasName As Integer = &H4
        Private Const HasRelativePath As Integer = &H8
        Private Const HasWorkingDir As Integer = &H10
        Private Const IsUnicode As Integer = &H80
        Private Const VolumeIDAndLocalBasePath As Integer = &H1

        Private _TargetPath As String = ""
        Private _WorkingDirectory As String = ""
        Private _Description As String = ""

        Public Sub New(ByVal PathLink As String)
            If Not File.Exists(PathLink) Then Exit Sub
            Dim Data() As Byte = File.ReadAllBytes(PathLink)
            Dim Flags As Integer = BitConverter.ToInt32(Data, 20)
            ' The header's first field is its own size.
            Dim Position As Integer = BitConverter.ToInt32(Data, 0)
            If (Flags And HasLinkTargetIDList) <> 0 Then
                Position += 2 + BitConverter.ToUInt16(Data, Position)
            End If
            If (Flags And HasLinkInfo) <> 0 Then
                _TargetPath = LocalPath(Data, Position)
                Position += BitConverter.ToInt32(Data, Position)
            End If
            ' The strings that follow stand in this order, each only where its flag is set.
            Dim Unicode As Boolean = (Flags And IsUnicode) <> 0
            If (Flags And HasName) <> 0 Then _Description = ReadString(Data, Position, Unicode)
            If (Flags And HasRelativePath) <> 0 Then ReadString(Data, Position, Unicode)
            If (Flags And HasWorkingDir) <> 0 Then _WorkingDirectory = ReadString(Data, Position, Unicode)
        End Sub

        Public ReadOnly Property TargetPath() As String
            Get
                Return _TargetPath
            End Get
        End Property

        Public ReadOnly Property WorkingDirectory() As String
            Get
                Return _WorkingDirectory
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _Description
            End Get
        End Property

        ''' <summary>
        ''' The LinkInfo's local base path joined to its common path suffix; Unicode where the
        ''' LinkInfo header is long enough to hold their Unicode offsets.
        ''' </summary>
        Private Shared Function LocalPath(ByVal Data() As Byte, ByVal Start As Integer) As String
            If (BitConverter.ToInt32(Data, Start + 8) And VolumeIDAndLocalBasePath) = 0 Then Return ""
            If BitConverter.ToInt32(Data, Start + 4) >= &H24 Then
                Return ZeroTerminated(Data, Start + BitConverter.ToInt32(Data, Start + 28), Encoding.Unicode) & _
                    ZeroTerminated(Data, Start + BitConverter.ToInt32(Data, Start + 32), Encoding.Unicode)
            End If
            Return ZeroTerminated(Data, Start + BitConverter.ToInt32(Data, Start + 16), Encoding.Default) & _
                ZeroTerminated(Data, Start + BitConverter.ToInt32(Data, Start + 24), Encoding.Default)
        End Function

        Private Shared Function ZeroTerminated(ByVal Data() As Byte, ByVal Start As Integer, ByVal Text As Encoding) As String
            Dim Width As Integer = Text.GetByteCount("A")
            Dim Finish As Integer = Start
            Do While Data(Finish) <> 0 OrElse Data(Finish + Width - 1) <> 0
                Finish += Width
            Loop
            Return Text.GetString(Data, Start, Finish - Start)
        End Function

        ''' <summary>
        ''' A string counted in characters by the two bytes before it.
        ''' </summary>
        Private Shared Function ReadString(ByVal Data() As Byte, ByRef Position As Integer, ByVal Unicode As Boolean) As String
            Dim Count As Integer = BitConverter.ToUInt16(Data, Position)
            Dim Text As Encoding = If(Unicode, Encoding.Unicode, Encoding.Default)
            Dim Size As Integer = Count * Text.GetByteCount("A")
            ReadString = Text.GetString(Data, Position + 2, Size)
            Position += 2 + Size
        End Function
    End Class
End Namespace
