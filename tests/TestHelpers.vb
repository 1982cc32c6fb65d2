Imports System.IO
Imports System.Reflection
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts on a fresh data folder: Mono takes ApplicationData from XDG_CONFIG_HOME.
''' </summary>
Module TestHelpers

    Public Function NewFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(strFolder)
        Return strFolder
    End Function

    Public Function NewConfigFolder() As String
        Dim strFolder As String = NewFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strFolder)
        Settings.Instance = Nothing
        Return strFolder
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
