' Stand-in for the COM interop assembly of the Windows shell (Shell32): JumpPad creates a Shell
' before it asks WScript.Shell for a shortcut and calls nothing on it.
Namespace Shell32

    Public Class Shell

    End Class
End Namespace
