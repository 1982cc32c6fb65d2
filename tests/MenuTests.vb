Imports System.IO

Public Class MenuTests

    ''' <summary>A left click on the tray icon, with these lines in Data.dat.</summary>
    Private Function LeftClick(ByVal frm As frmMain, ByVal ParamArray strLines As String()) As ToolStripItemCollection
        ' Data.dat is rewritten before each click, so the menu is built from exactly these lines.
        File.WriteAllText(Path.Combine(strDataPath, "Data.dat"), String.Join(vbCrLf, strLines))
        Raise(frm, "Notice_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Return frm.cmsMain.Items
    End Function

    Private Function Texts(ByVal items As ToolStripItemCollection) As String()
        Return items.Cast(Of ToolStripItem)().Select(Function(item) item.Text).ToArray()
    End Function

    <Fact>
    Public Sub LeftClick_ListsDataLinesDisablesVanishedOnesAndPutsBackRightClickMenu()
        NewConfigFolder()
        Dim frm As frmMain = LoadedMainForm()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(Path.Combine(strFolder, "a.txt"), "")

        ' The empty and single-space lines must produce no items, while the path that does not
        ' exist still gets one.
        Dim items As ToolStripItemCollection = LeftClick(frm, strFolder, "", Path.Combine(strFolder, "a.txt"), " ", Path.Combine(strFolder, "gone"))

        Assert.Equal({Path.GetFileName(strFolder), "a.txt", "gone"}, Texts(items))
        ' Items keep data-line order; only the path that no longer exists is disabled.
        Assert.Equal({True, True, False}, items.Cast(Of ToolStripItem)().Select(Function(item) item.Enabled).ToArray())
        ' After the left-click menu, the tray icon must be back on its right-click menu.
        Assert.Same(frm.cmsNotice, Notice.ContextMenuStrip)

        ' The recorded xdg-open argument shows which path the file item opened.
        Dim strLog As String = FakeXdgOpen()
        items(1).PerformClick()
        Assert.Equal(Path.Combine(strFolder, "a.txt"), Opened(strLog))
        frm.cmsMain.Close()
    End Sub

    <Fact>
    Public Sub FolderSubmenu_ListsFoldersThenFilesHiddenOnlyWhenSetAndPlaceholderWhenEmpty()
        NewConfigFolder()
        Dim frm As frmMain = LoadedMainForm()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(Path.Combine(strFolder, "a.txt"), "")
        File.WriteAllText(Path.Combine(strFolder, ".hidden.txt"), "")
        Directory.CreateDirectory(Path.Combine(strFolder, "z"))
        Dim folderItem As ToolStripMenuItemEX = LeftClick(frm, strFolder)(0)

        ' Subfolders come before files, and the dot file is left out while HiddenFlag keeps its
        ' fresh default.
        folderItem.ShowDropDown()
        Assert.Equal({"z", "a.txt"}, Texts(folderItem.DropDownItems))
        CType(folderItem.DropDownItems(0), ToolStripMenuItemEX).ShowDropDown()
        ' An empty subfolder shows one placeholder item rather than none.
        Assert.Equal({"（なし）"}, Texts(CType(folderItem.DropDownItems(0), ToolStripMenuItemEX).DropDownItems))

        ' Hiding and reshowing rebuilds the list, so the changed HiddenFlag takes effect.
        folderItem.HideDropDown()
        Settings.Instance.HiddenFlag = True
        folderItem.ShowDropDown()
        Assert.Equal("z", Texts(folderItem.DropDownItems)(0))
        ' The files after the folder are sorted here because this test does not fix their order.
        Assert.Equal({".hidden.txt", "a.txt"}, Texts(folderItem.DropDownItems).Skip(1).OrderBy(Function(strText) strText))
        frm.cmsMain.Close()
    End Sub

End Class
