' Main form that stays hidden and shows the program as a tray icon. On load it sets the data
' folder, creates the data list file and settings file when missing, loads the settings and resets
' them if SoftwareID differs, then installs the NotifyIcon. On first show it runs the licence
' check and closes the form if the key dialog is cancelled. A right click shows cmsNotice; a left
' click shows cmsMain, whose items are rebuilt from Data.dat each time it opens.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32

Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' データフォルダパスの設定
        strDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName & "\" & Application.ProductName)

        ' データフォルダの作成
        If Directory.Exists(strDataPath) = False Then
            Directory.CreateDirectory(strDataPath)
        End If

        ' データファイルの作成
        If File.Exists(strDataPath & "\" & "Data.dat") = False Then
            ' A new data file starts with one line, the Documents folder path, so cmsMain lists
            ' that single entry at first.
            File.WriteAllText(strDataPath & "\" & "Data.dat", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        End If

        ' 設定ファイル作成
        If File.Exists(Settings.GetSettingPath()) = False Then
            ' Writes the defaults of the lazily created Instance so that LoadFromBinaryFile below
            ' always finds a file.
            Settings.SaveToBinaryFile()
        End If

        ' IDの設定
        Dim Identity As Integer = Settings.Instance.SoftwareID
        ' Identity was read from the default instance before this load replaces it, so the
        ' comparison is code default against stored value.
        Settings.LoadFromBinaryFile()
        ' On a mismatch the stored file is discarded and rewritten from a fresh default object,
        ' losing any saved values.
        If Identity <> Settings.Instance.SoftwareID Then
            File.Delete(Settings.GetSettingPath())
            Settings.Instance = New Settings
            Settings.SaveToBinaryFile()
        End If

        ' アイコンの設定
        Notice = New NotifyIcon
        Notice.Icon = My.Resources.NotifyIcon
        Notice.Text = My.Application.Info.ProductName
        Notice.ContextMenuStrip = cmsNotice
        Notice.Visible = True
        ' The handler is attached by hand because Notice is created in code rather than declared
        ' WithEvents.
        AddHandler Notice.MouseDown, AddressOf Notice_MouseDown

        ' 画面を表示しない
        Me.Hide()
    End Sub

    Private Sub frmMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' ライセンス認証
        If KeyModule.KeyCheck("U") = False Then
            Dim dlgKey As New dlgLicenceKey
            ' Cancelling the key dialog closes this form; any other result keeps it running, and
            ' the dialog is disposed in either case.
            If dlgKey.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                Me.Close()
            End If
            dlgKey.Dispose()
        End If
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' タスクトレイアイコンの削除
        Notice.Dispose()
        Dispose()
    End Sub

    Private Sub tsmiSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSetup.Click
        Dim dlgOption As New dlgSetup
        If dlgOption.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            ' 何もしない
        End If
    End Sub

    Private Sub tsmiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiHelp.Click
        LoadHelp()
    End Sub

    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        Dim dlgAbout As New dlgAbout
        dlgAbout.ShowDialog()
        dlgAbout.Dispose()
    End Sub

    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiExit.Click
        Me.Close()
    End Sub

    Private Sub Notice_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ' The menu is swapped in temporarily so that the tray's own context-menu display shows
            ' cmsMain on a left click.
            Notice.ContextMenuStrip = cmsMain

            ' 方法を取得する
            Dim shmi As System.Reflection.MethodInfo = GetType(NotifyIcon).GetMethod("ShowContextMenu", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)

            ' 引数を指定しないで実行する
            If shmi Is Nothing Then
                ' Mono's NotifyIcon has no ShowContextMenu: show the list at the pointer instead. The
                ' second call places it by the size that the first call's Opening gave it.
                cmsMain.Show(Cursor.Position)
                cmsMain.Show(Cursor.Position)
            Else
                shmi.Invoke(Notice, Nothing)
                shmi.Invoke(Notice, Nothing)
            End If

            ' Restoring cmsNotice keeps the right-click menu unchanged after the left-click menu
            ' has been shown.
            Notice.ContextMenuStrip = cmsNotice
        End If
    End Sub

    Private Sub cmsMain_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsMain.Opening
        ' Clearing first stops items from piling up across openings, so the menu always matches
        ' the current file.
        cmsMain.Items.Clear()

        ' The file is read on every opening, so edits appear the next time; a missing file makes
        ' ReadAllLines throw FileNotFoundException here.
        Dim strData As String() = File.ReadAllLines(strDataPath & "\" & "Data.dat")
        Dim strTemp As String
        Dim tsmi As ToolStripMenuItemEX
        For Each strTemp In strData
            ' The file holds one path per line, and each is split in two: "C:\Work\Report.txt"
            ' gives "C:\Work" and "Report.txt". A blank line names no path and is skipped.
            If strTemp.Trim() = "" Then
                Continue For
            End If
            ' For a root line such as "C:\", GetDirectoryName returns Nothing and GetFileName
            ' returns an empty string, and both are passed on as they are.
            tsmi = New ToolStripMenuItemEX(Path.GetDirectoryName(strTemp), Path.GetFileName(strTemp))
            cmsMain.Items.Add(tsmi)
        Next
    End Sub

End Class
