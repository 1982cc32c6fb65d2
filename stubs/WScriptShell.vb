' Stand-in for the Windows Script Host's WScript.Shell, a COM object that CreateObject cannot make
' without Windows: only what SetStartup calls. A shortcut is saved as a text file naming its target.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WScriptShell

    Public Function CreateShortcut(ByVal strPath As String) As WshShortcut
        Return New WshShortcut(strPath)
    End Function

End Class

Public Class WshShortcut

    Private ReadOnly _Path As String

    Public Property TargetPath As String = ""

    Friend Sub New(ByVal strPath As String)
        _Path = strPath
    End Sub

    Public Sub Save()
        File.WriteAllText(_Path, TargetPath)
    End Sub

End Class
