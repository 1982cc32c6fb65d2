Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub Load_CreatesDataFolderWithDataAndSettingsFiles()
        Dim strConfig As String = NewConfigFolder()
        LoadedMainForm()

        ' The data folder lies under the per-test XDG_CONFIG_HOME, and a new Data.dat holds only
        ' the user's Personal folder.
        Assert.StartsWith(strConfig, strDataPath)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), File.ReadAllText(Path.Combine(strDataPath, "Data.dat")))
        Assert.True(File.Exists(Settings.GetSettingPath()))
    End Sub

    <Fact>
    Public Sub Load_ReplacesSettingsFileOfAnotherSoftwareWithDefaults()
        NewConfigFolder()
        LoadedMainForm()
        ' A settings file saved with SoftwareID 20 instead of 21 is treated as another program's
        ' on the next Load.
        Settings.Instance.SoftwareID = 20
        Settings.Instance.HiddenFlag = True
        Settings.SaveToBinaryFile()
        Settings.Instance = Nothing

        LoadedMainForm()

        ' Load falls back to defaults, SoftwareID 21 with HiddenFlag off, and reloading shows it
        ' rewrote the file too.
        Assert.Equal(21, Settings.Instance.SoftwareID)
        Assert.False(Settings.Instance.HiddenFlag)
        Settings.LoadFromBinaryFile()
        Assert.Equal(21, Settings.Instance.SoftwareID)
    End Sub

    <Fact>
    Public Sub KeyCheck_RefusesEmptyOrWrongKeysAndOtherKinds()
        NewConfigFolder()
        ' Empty ID, empty key, a non-matching key and a kind other than U must each be refused.
        Settings.Instance.UserID = ""
        Settings.Instance.UserKey = "0123456789ABCDEF"
        Assert.False(KeyModule.KeyCheck("U"))
        Settings.Instance.UserID = "user"
        Settings.Instance.UserKey = ""
        Assert.False(KeyModule.KeyCheck("U"))
        Settings.Instance.UserKey = "0123456789ABCDEF"
        Assert.False(KeyModule.KeyCheck("U"))
        Assert.False(KeyModule.KeyCheck("E"))
    End Sub

    <Fact>
    Public Sub Exit_ClosesMainFormAndDisposesTrayIcon()
        NewConfigFolder()
        Dim frm As frmMain = LoadedMainForm()
        Dim blnDisposed As Boolean = False
        AddHandler Notice.Disposed, Sub() blnDisposed = True
        ' Reading Handle creates the window, so Exit closes a form that really has one.
        Dim hWnd As IntPtr = frm.Handle

        frm.tsmiExit.PerformClick()

        ' The tray icon's Disposed event shows Exit releases the icon as well as the form.
        Assert.True(blnDisposed)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub About_ShowsProductName()
        Using dlg As New dlgAbout
            dlg.Show()
            Assert.Equal("QUICKOPEN", dlg.lblProductName.Text)
        End Using
    End Sub

End Class
