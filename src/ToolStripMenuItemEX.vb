' Shows a file system path as a menu item whose drop-down mirrors the folder tree, one level at a
' time. Each item joins a parent path and a name. Folders get a placeholder child so they show a
' drop-down arrow. Opening the drop-down swaps the placeholder for one item per subfolder, then
' per file, built by the same constructor, so deeper levels fill only when opened. A single click
' starts an existing file, a double click starts an existing folder.
Imports System.Runtime.InteropServices
Imports System.IO
Public Class ToolStripMenuItemEX
    Inherits ToolStripMenuItem
#Region "定数とか、構造体とか、API関数とか"
    ''' <summary>
    ''' Name given to placeholder items; the constructor and icon code compare against it.
    ''' </summary>
    Private Const NullString As String = "\Nothing\"
    Private _Path As String

    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_LARGEICON As Integer = &H0
    Private Const SHGFI_SMALLICON As Integer = &H1

    ''' <summary>
    ''' ファイル情報を取得する時に必要な構造体定義
    ''' </summary>
    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As IntPtr
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
        Public szDisplayName As String

        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
        Public szTypeName As String
    End Structure

    Private Declare Function SHGetFileInfo _
        Lib "shell32.dll" _
        Alias "SHGetFileInfo" _
        (ByVal pszPath As String,
        ByVal dwFileAttributes As Integer,
        ByRef psfi As SHFILEINFO,
        ByVal cbFileInfo As Integer,
        ByVal uFlags As Integer) As IntPtr

    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
#End Region

    Public Sub New(strPath As String, strName As String)
        MyBase.New
        _Path = System.IO.Path.Combine(strPath, strName)
        ' Any other path that is not an existing file, even one that does not exist, is treated as
        ' a folder.
        If File.Exists(_Path) Then
            Text = strName
        ElseIf strName = NullString Then
            Text = "（なし）"
        Else
            Text = strName
            ' The placeholder only gives the folder its drop-down arrow; DropDownOpening replaces
            ' it.
            Dim NulItem As New ToolStripMenuItemEX(_Path, NullString)
            DropDown.Items.Add(NulItem)
        End If

        Try
            If strName <> NullString Then
                Dim fInfo As New SHFILEINFO()
                ' The return value is unchecked; if the shell gives no icon, Icon.FromHandle fails
                ' on the zero handle and the Catch runs.
                SHGetFileInfo(_Path, 0, fInfo, Marshal.SizeOf(fInfo), SHGFI_ICON Or SHGFI_SMALLICON)
                Dim ico As Icon = Icon.FromHandle(fInfo.hIcon)
                Image = ico.ToBitmap
                ' The icon that SHGetFileInfo hands back is ours to free; Image holds a copy.
                DestroyIcon(fInfo.hIcon)
            End If
        Catch ex As Exception
            ' A disabled item loses its placeholder and is skipped by DropDownOpening, so it never
            ' expands.
            Enabled = False
            DropDown.Items.Clear()
        End Try
    End Sub

    Private Sub ToolStripMenuItemEX_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Folders are ignored here and start only on a double click in MouseDown.
        If Not File.Exists(_Path) Then
            Return
        End If
        StartPath(_Path)
    End Sub
    Private Sub ToolStripMenuItemEX_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Clicks <> 2 Then
            Return
        End If
        If Not Directory.Exists(_Path) Then
            Return
        End If
        StartPath(_Path)
    End Sub

    Private Sub ToolStripMenuItemEX_DropDownOpening(sender As Object, e As EventArgs) Handles Me.DropDownOpening
        If Not Enabled Then
            Return
        End If
        If Not Directory.Exists(_Path) Then
            Return
        End If
        ' Clearing removes the placeholder and any earlier listing, so each opening reflects the
        ' current disk contents.
        DropDown.Items.Clear()

        ' A folder that cannot be read lists nothing, so it shows the placeholder below.
        Try
            For Each sDIR As String In Directory.GetDirectories(_Path)
                ' Hidden entries are skipped unless HiddenFlag is set.
                If Not Settings.Instance.HiddenFlag Then
                    Dim DirAttr = File.GetAttributes(sDIR)
                    If (DirAttr And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        Continue For
                    End If
                End If
                ' Passing the parent path and bare name rebuilds the full path, for example "C:\A"
                ' and "B" give "C:\A\B".
                Dim tcDIR As New ToolStripMenuItemEX(_Path, System.IO.Path.GetFileName(sDIR))
                DropDown.Items.Add(tcDIR)
            Next

            For Each sFILE As String In Directory.GetFiles(_Path)
                If Not Settings.Instance.HiddenFlag Then
                    Dim DirAttr = File.GetAttributes(sFILE)
                    If (DirAttr And FileAttributes.Hidden) = FileAttributes.Hidden Then
                        Continue For
                    End If
                End If
                Dim tcFile As New ToolStripMenuItemEX(_Path, System.IO.Path.GetFileName(sFILE))
                DropDown.Items.Add(tcFile)
            Next
        Catch ex As UnauthorizedAccessException
        End Try

        ' Entries added before a failure stay listed, so the placeholder appears only when nothing
        ' was added.
        If DropDown.Items.Count = 0 Then
            Dim NulItem As New ToolStripMenuItemEX(_Path, NullString)
            DropDown.Items.Add(NulItem)
        End If
    End Sub
End Class
