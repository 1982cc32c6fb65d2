Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Public Class SetupTests

    ''' <summary>dlgSetup shown on its フォルダ tab, with these lines in Data.dat.</summary>
    Private Function ShownSetup(ByVal ParamArray strLines As String()) As dlgSetup
        ' Loading the main form creates the data folder and settings file, so Data.dat can then be
        ' replaced with the given lines.
        NewConfigFolder()
        LoadedMainForm()
        File.WriteAllText(Path.Combine(strDataPath, "Data.dat"), String.Join(vbCrLf, strLines))
        Dim dlg As New dlgSetup
        dlg.Show()
        ' The grid is shown on its tab and refreshed before tests read its PathColumn cells.
        dlg.tcSetup.SelectedTab = dlg.tpFolder
        dlg.dgvFolder.Refresh()
        Return dlg
    End Function

    Private Function Rows(ByVal dlg As dlgSetup) As String()
        Return dlg.dgvFolder.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CStr(row.Cells("PathColumn").Value)).ToArray()
    End Function

    <Fact>
    Public Sub OK_WritesRowsJoinedByCrLfAndSavesBothFlags()
        Dim dlg As dlgSetup = ShownSetup("/a", "/b")
        ' An empty working folder is set first, since that is where SetStartup writes
        ' QUICKOPEN.lnk when the startup flag is on.
        Environment.CurrentDirectory = NewFolder()
        dlg.chkHiddenFlag.Checked = True
        dlg.chkStartupFlag.Checked = True

        dlg.btnOK.PerformClick()

        ' Rows are written in grid order, joined by CrLf, with no trailing line break.
        Assert.Equal("/a" & vbCrLf & "/b", File.ReadAllText(Path.Combine(strDataPath, "Data.dat")))
        ' Clearing Instance before reloading proves both flags reached the binary file, not only
        ' memory.
        Settings.Instance = Nothing
        Settings.LoadFromBinaryFile()
        Assert.True(Settings.Instance.HiddenFlag)
        Assert.True(Settings.Instance.StartupFlag)
    End Sub

    <Fact>
    Public Sub CheckPath_FindsOnlyListedPaths()
        Using dlg As dlgSetup = ShownSetup("/a", "/b")
            ' CheckPath is private and reached through reflection; it is true only for paths
            ' already in the grid.
            Dim checkPath As MethodInfo = GetType(dlgSetup).GetMethod("CheckPath", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.True(CBool(checkPath.Invoke(dlg, {"/b"})))
            Assert.False(CBool(checkPath.Invoke(dlg, {"/c"})))
        End Using
    End Sub

    <Fact>
    Public Sub UpAndDown_SwapWithNeighbourButStopAtTheEnds()
        Using dlg As dlgSetup = ShownSetup("/a", "/b", "/c")
            ' Up on the first row and Down on the last leave the order unchanged.
            dlg.dgvFolder.CurrentCell = dlg.dgvFolder.Rows(0).Cells(0)
            dlg.btnUp.PerformClick()
            Assert.Equal({"/a", "/b", "/c"}, Rows(dlg))

            dlg.dgvFolder.CurrentCell = dlg.dgvFolder.Rows(2).Cells(0)
            dlg.btnDown.PerformClick()
            Assert.Equal({"/a", "/b", "/c"}, Rows(dlg))

            ' Up from the last row swaps /c with /b, and the current row follows the moved entry
            ' to index 1.
            dlg.btnUp.PerformClick()
            Assert.Equal({"/a", "/c", "/b"}, Rows(dlg))
            Assert.Equal(1, dlg.dgvFolder.CurrentRow.Index)
        End Using
    End Sub

    <Fact>
    Public Sub SetStartup_WritesShortcutToExecutableWhenOnAndDeletesItWhenOff()
        NewConfigFolder()
        Environment.CurrentDirectory = NewFolder()
        Settings.Instance.StartupFlag = True
        ' The saved shortcut file holds its target path as text: QUICKOPEN.exe in the
        ' application's startup folder.
        SetStartup()
        Assert.Equal(Path.Combine(Application.StartupPath, "QUICKOPEN.exe"), File.ReadAllText("QUICKOPEN.lnk"))

        Settings.Instance.StartupFlag = False
        ' With the flag off, the same call deletes the shortcut.
        SetStartup()
        Assert.False(File.Exists("QUICKOPEN.lnk"))
    End Sub

    <Fact>
    Public Sub Help_HandsHelpPageToBrowser()
        NewConfigFolder()
        Dim frm As frmMain = LoadedMainForm()
        Dim strLog As String = FakeXdgOpen()

        frm.tsmiHelp.PerformClick()

        ' Only the ending is checked, as the part of the path before /QO depends on where the
        ' application runs.
        Assert.EndsWith("/QO/Help/Help.html", Opened(strLog))
    End Sub

    <Fact>
    Public Sub SettingsFiles_KeepValuesInBinaryAndXml()
        NewConfigFolder()
        strDataPath = NewFolder()
        ' Both formats run the same round trip; Instance is cleared before loading, so the
        ' asserted values can only come from the file.
        For Each blnXml As Boolean In {False, True}
            Settings.Instance.UserID = "user"
            Settings.Instance.HiddenFlag = True
            If blnXml Then Settings.SaveToXmlFile() Else Settings.SaveToBinaryFile()
            Settings.Instance = Nothing
            If blnXml Then Settings.LoadFromXmlFile() Else Settings.LoadFromBinaryFile()
            Assert.Equal("user", Settings.Instance.UserID)
            Assert.True(Settings.Instance.HiddenFlag)
        Next
    End Sub

    <Fact>
    Public Sub LoadFromBinaryFile_RefusesAnotherType()
        NewConfigFolder()
        strDataPath = NewFolder()
        ' A serialized List(Of String) at the settings path must make loading fail with
        ' SerializationException rather than yield settings.
        Using fs As New FileStream(Settings.GetSettingPath(), FileMode.Create)
            Dim bf As New BinaryFormatter()
            bf.Serialize(fs, New List(Of String))
        End Using

        Assert.Throws(Of SerializationException)(Sub() Settings.LoadFromBinaryFile())
    End Sub

End Class
