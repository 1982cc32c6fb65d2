' Holds state shared across the program, namely the tray icon and the data folder path that
' frmMain sets on load. It also has helpers to open the help page, open any path through the
' operating system, and add or remove a startup-folder shortcut according to
' Settings.Instance.StartupFlag. Settings.GetSettingPath reads strDataPath, so that path must be
' set before any settings are loaded or saved.
Imports System.ComponentModel
Imports System.IO
Module MainModule
    Public Notice As NotifyIcon
    Public strDataPath As String

    Public Sub LoadHelp()
        Try
            ' A Win32Exception raised while starting the page is shown in a message box instead of
            ' being rethrown; exceptions of other types still propagate to the caller.
            StartPath("http://www.sample-vendor.example/QO/Help/Help.html")
        Catch ex As Win32Exception When ex.ErrorCode = &H80004005
            MessageBox.Show(ex.Message)
        Catch ex As Win32Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a file, folder or URL as Process.Start does. Debian's Mono does not hand them on to
    ''' xdg-open itself, so on Linux they go to xdg-open here.
    ''' </summary>
    Public Sub StartPath(ByVal strPath As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The path is wrapped in double quotes so that a path containing spaces reaches
            ' xdg-open as a single argument.
            Process.Start("xdg-open", """" & strPath & """")
        Else
            Process.Start(strPath)
        End If
    End Sub

    Public Sub SetStartup()
        ' スタートアップパス
        Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        ' 実行ファイル名
        Dim strLinkName As String = My.Application.Info.ProductName & ".lnk"
        Dim strFileName As String = My.Application.Info.ProductName & ".exe"

        ' When the flag is set, the shortcut in the user's Startup folder is written to point at
        ' the product-named exe in the application folder, and Save replaces any existing one.
        ' When it is cleared, the shortcut is deleted only if it exists.
        If Settings.Instance.StartupFlag Then
            Dim objShortcut As Object
            Dim strTarget As String
            Dim objShell As Object

            ' objShell and objShortcut are declared As Object, so these calls are late-bound and
            ' are resolved on the COM object at run time.
            objShell = CreateObject("WScript.Shell")
            strTarget = Application.StartupPath

            ' オプションが選択された場合
            objShortcut = objShell.CreateShortcut(Path.Combine(strPath, strLinkName))
            objShortcut.TargetPath = Path.Combine(strTarget, strFileName)
            objShortcut.Save()
        Else
            ' オプションが選択されていない場合
            If File.Exists(Path.Combine(strPath, strLinkName)) Then File.Delete(Path.Combine(strPath, strLinkName))
        End If
    End Sub
End Module
