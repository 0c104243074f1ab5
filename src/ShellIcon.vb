Imports System.Runtime.InteropServices

''' <summary>
''' The shell's icon of a file or folder, through Form3's SHGetFileInfo declaration.
''' </summary>
Public Class ShellIcon

    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0

    ''' <summary>
    ''' The 16 pixel icon.
    ''' </summary>
    Public Shared Function GetSmallIcon(ByVal FileName As String) As Icon
        Return GetIcon(FileName, SHGFI_ICON Or SHGFI_SMALLICON)
    End Function

    ''' <summary>
    ''' The 32 pixel icon.
    ''' </summary>
    Public Shared Function GetLargeIcon(ByVal FileName As String) As Icon
        Return GetIcon(FileName, SHGFI_ICON Or SHGFI_LARGEICON)
    End Function

    Private Shared Function GetIcon(ByVal FileName As String, ByVal Flags As Integer) As Icon
        Dim shinfo As New Form3.SHFILEINFO()
        Form3.SHGetFileInfo(FileName, 0, shinfo, Marshal.SizeOf(shinfo), Flags)
        Return Icon.FromHandle(shinfo.hIcon)
    End Function
End Class
