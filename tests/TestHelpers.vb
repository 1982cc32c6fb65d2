Imports System.IO
Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestHelpers

    Public Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    ''' <summary>
    ''' Each test starts on a fresh data folder: Mono takes ApplicationData from XDG_CONFIG_HOME.
    ''' </summary>
    Public Function NewConfigFolder() As String
        Dim strFolder As String = NewFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strFolder)
        Settings.Instance = Nothing
        Return strFolder
    End Function

    ''' <summary>
    ''' Puts an xdg-open first on PATH that writes what it is handed to the file returned.
    ''' </summary>
    Public Function FakeXdgOpen() As String
        Dim strFolder As String = NewFolder()
        Dim strLog As String = Path.Combine(strFolder, "opened")
        File.WriteAllText(Path.Combine(strFolder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > """ & strLog & """" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(strFolder, "xdg-open") & """").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", strFolder & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return strLog
    End Function

    ''' <summary>What the fake xdg-open was handed, once it has run.</summary>
    Public Function Opened(ByVal strLog As String) As String
        For intTry As Integer = 1 To 50
            If File.Exists(strLog) AndAlso File.ReadAllText(strLog) <> "" Then
                Return File.ReadAllText(strLog).Trim()
            End If
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ''' <summary>Calls a form's private event handler as its event would.</summary>
    Public Sub Raise(ByVal target As Object, ByVal strHandler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(strHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {target, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>frmMain after its Load handler, behind the licence check, which is not raised.</summary>
    Public Function LoadedMainForm() As frmMain
        Dim frm As New frmMain
        Raise(frm, "frmMain_Load")
        Return frm
    End Function

End Module
