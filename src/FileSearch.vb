Imports System.IO

''' <summary>
''' Finds the files that match a file pattern in a folder and, at any depth, in its sub-folders
''' that match a folder pattern.
''' </summary>
Public Class FileSearch

    Private _BaseDirectory As DirectoryInfo
    Private _FileMask As String
    Private _DirMask As String
    Private _Files As New List(Of FileInfo)

    Public Sub New(ByVal BaseDirectory As DirectoryInfo, ByVal FileMask As String, ByVal DirMask As String)
        _BaseDirectory = BaseDirectory
        _FileMask = FileMask
        _DirMask = DirMask
    End Sub

    ''' <summary>
    ''' Every file found by Search.
    ''' </summary>
    Public ReadOnly Property Files() As List(Of FileInfo)
        Get
            Return _Files
        End Get
    End Property

    ''' <summary>
    ''' Adds the matching files to Files. Nothing for an argument means the one given to New.
    ''' </summary>
    Public Sub Search(ByVal BaseDirectory As DirectoryInfo, ByVal FileMask As String, ByVal DirMask As String)
        If BaseDirectory Is Nothing Then BaseDirectory = _BaseDirectory
        If FileMask Is Nothing Then FileMask = _FileMask
        If DirMask Is Nothing Then DirMask = _DirMask
        _Files.AddRange(BaseDirectory.GetFiles(FileMask))
        For Each SubDirectory As DirectoryInfo In BaseDirectory.GetDirectories(DirMask)
            Search(SubDirectory, FileMask, DirMask)
        Next
    End Sub
End Class
