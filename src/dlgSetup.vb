''' <summary>
''' A settings dialog that edits two flags and an ordered list of file and folder paths. The path
''' list is stored one path per line in Data.dat under strDataPath. Load copies the shared Settings
''' flags into the checkboxes and fills the grid from that file. Paths are added by the folder
''' dialog, the file dialog or drag-and-drop, and each add is refused when CheckPath finds the same
''' path already in the grid. Up, down and delete change the grid in memory only. Only OK writes
''' anything: the flags go back to Settings and are saved, SetStartup is called, and the grid is
''' written back to the file.
''' </summary>
Public Class dlgSetup

    Public Sub New()

        ' この呼び出しはデザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        dgvFolder.ReadOnly = True
        ' AllowDrop works with the DragEnter and DragDrop handlers below. Because the grid is
        ' read-only, rows change only through the add, delete and move handlers.
        dgvFolder.AllowDrop = True
        dgvFolder.AllowUserToAddRows = False
        dgvFolder.AllowUserToDeleteRows = False
        dgvFolder.AllowUserToResizeRows = False
        dgvFolder.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithAutoHeaderText
        dgvFolder.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dgvFolder.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ' RowPostPaint draws the row numbers with the row style's Font and ForeColor, which Mono
        ' leaves empty unless the template sets them.
        dgvFolder.RowTemplate.DefaultCellStyle.Font = dgvFolder.Font
        dgvFolder.RowTemplate.DefaultCellStyle.ForeColor = dgvFolder.ForeColor
        ' Fill stretches the single path column across the full grid width.
        dgvFolder.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgvFolder.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Every handler reads and writes cells by the name "PathColumn", so renaming it here means
        ' changing all of those lookups.
        Dim pathColumn As New DataGridViewTextBoxColumn()
        pathColumn.Name = "PathColumn"
        pathColumn.HeaderText = "パス"
        pathColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dgvFolder.Columns.Add(pathColumn)

    End Sub

    Private Sub dlgSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        chkHiddenFlag.Checked = QUICK_OPEN.Settings.Instance.HiddenFlag
        chkStartupFlag.Checked = QUICK_OPEN.Settings.Instance.StartupFlag
        ' ReadAllLines throws if Data.dat is absent, so the file must exist before the dialog
        ' loads. Each line becomes a row in file order. Lines are not passed through CheckPath, so
        ' duplicates already in the file stay in the grid.
        Dim strDataArray() As String = System.IO.File.ReadAllLines(strDataPath + "\Data.dat")
        For Each strEach As String In strDataArray
            dgvFolder.Rows.Add(strEach)
        Next

    End Sub

    Private Sub dlgSetup_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' After disposal this instance cannot be shown again, so each use needs a new dlgSetup.
        Me.Dispose()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The order is fixed: the flags are assigned first, then saved, and only then is
        ' SetStartup called.
        Settings.Instance.HiddenFlag = chkHiddenFlag.Checked
        Settings.Instance.StartupFlag = chkStartupFlag.Checked
        Settings.SaveToBinaryFile()
        SetStartup()

        ' A separator is added only between rows, so there is no trailing newline. For example,
        ' rows A and B give "A" CRLF "B", and zero rows write an empty file, which reloads as zero
        ' rows.
        Dim strDataText As String = ""
        For Each DGVRow As DataGridViewRow In dgvFolder.Rows
            If strDataText <> "" Then
                strDataText &= vbCrLf
            End If
            ' Convert.ToString turns a Nothing cell value into an empty string instead of
            ' throwing.
            strDataText &= Convert.ToString(DGVRow.Cells("PathColumn").Value)
        Next
        ' WriteAllText replaces the whole file, so the grid's current order becomes the stored
        ' order.
        System.IO.File.WriteAllText(strDataPath + "\Data.dat", strDataText)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Draws the 1-based row number into the row header after each row paints; for example, row
    ''' index 0 shows "1". Rows that have ErrorText get no number.
    ''' </summary>
    Private Sub dgvFolder_RowPostPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dgvFolder.RowPostPaint

        'DataGridViewRow行の行番号の描画
        If dgvFolder.Rows(e.RowIndex).ErrorText <> "" Then
            'エラー行
        ElseIf dgvFolder.RowHeadersVisible Then
            'ヘッダー列の表示する行の場合
            Dim rect As Rectangle = New Rectangle( _
            e.RowBounds.Left, e.RowBounds.Top, _
                dgvFolder.RowHeadersWidth, e.RowBounds.Height)
            ' Shrinking the rectangle by 2 pixels on each side keeps the right-aligned number
            ' clear of the header border.
            rect.Inflate(-2, -2)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.InheritedRowStyle.Font, rect, e.InheritedRowStyle.ForeColor, System.Windows.Forms.TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End If

    End Sub

    Private Sub dgvFolder_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvFolder.DragEnter

        ' Only file-system drops are accepted; any other data gets the no-drop effect, so it is
        ' not dropped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub dgvFolder_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgvFolder.DragDrop

        ' FileDrop gives the full paths of the dropped items, and files and folders are accepted
        ' alike.
        Dim strPathArray As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        For Each strPath As String In strPathArray
            ' Each duplicate gets its own message box, and the remaining dropped paths are still
            ' checked and added.
            If CheckPath(strPath) Then
                MessageBox.Show(strPath + " は既に登録されています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                dgvFolder.Rows.Add(strPath)
            End If
        Next

    End Sub

    Private Sub btnFolderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolderAdd.Click

        Dim fbd As New FolderBrowserDialog
        fbd.Description = "フォルダを選択してください。"
        fbd.ShowNewFolderButton = True
        ' The Cancel branch is empty; any other result goes on to the duplicate check.
        If (fbd.ShowDialog() = DialogResult.Cancel) Then
        Else
            If CheckPath(fbd.SelectedPath) Then
                MessageBox.Show(fbd.SelectedPath + " は既に登録されています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                dgvFolder.Rows.Add(fbd.SelectedPath)
            End If
        End If
        fbd.Dispose()

    End Sub

    Private Sub btnFileAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileAdd.Click

        Dim ofd As New OpenFileDialog()
        ofd.InitialDirectory = System.Environment.GetFolderPath( _
            System.Environment.SpecialFolder.Personal)
        ofd.Filter = "すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "ファイル選択"
        ' Several files can be chosen at once, and each one is checked on its own.
        ofd.Multiselect = True
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        If (ofd.ShowDialog() = DialogResult.Cancel) Then
        Else
            Dim strFileArray As String() = ofd.FileNames
            For Each strFile As String In strFileArray
                If CheckPath(strFile) Then
                    MessageBox.Show(strFile + " は既に登録されています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    dgvFolder.Rows.Add(strFile)
                End If
            Next
        End If
        ofd.Dispose()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' CurrentRow is Nothing when the grid is empty.
        If dgvFolder.CurrentRow Is Nothing Then
            MessageBox.Show("削除するファイルおよびフォルダを選択してください。", "選択エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf MessageBox.Show(dgvFolder.CurrentRow.Cells("PathColumn").Value & " を削除してもよろしいですか？", "削除確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            dgvFolder.Rows.Remove(dgvFolder.CurrentRow)
        End If

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        If dgvFolder.CurrentRow Is Nothing Then
        ElseIf dgvFolder.CurrentRow.Index = 0 Then
            Exit Sub
        Else
            ' A move swaps only the path values of two adjacent rows, and then moves CurrentCell
            ' so the selection follows the moved path. For example, with rows A, B, C and C
            ' current, the rows become A, C, B and row 1 becomes current.
            Dim strTemp As String = CType(dgvFolder.CurrentRow.Cells("PathColumn").Value, String)
            dgvFolder.CurrentRow.Cells("PathColumn").Value = dgvFolder.Rows(dgvFolder.CurrentRow.Index - 1).Cells("PathColumn").Value
            dgvFolder.Rows(dgvFolder.CurrentRow.Index - 1).Cells("PathColumn").Value = strTemp
            ' CurrentRow still points at the old index here, so Index - 1 is the row that now
            ' holds the moved path.
            dgvFolder.CurrentCell = dgvFolder.Rows(dgvFolder.CurrentRow.Index - 1).Cells("PathColumn")
        End If

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        If dgvFolder.CurrentRow Is Nothing Then
        ElseIf dgvFolder.CurrentRow.Index = dgvFolder.Rows.Count - 1 Then
            Exit Sub
        Else
            Dim strTemp As String = CType(dgvFolder.CurrentRow.Cells("PathColumn").Value, String)
            dgvFolder.CurrentRow.Cells("PathColumn").Value = dgvFolder.Rows(dgvFolder.CurrentRow.Index + 1).Cells("PathColumn").Value
            dgvFolder.Rows(dgvFolder.CurrentRow.Index + 1).Cells("PathColumn").Value = strTemp
            dgvFolder.CurrentCell = dgvFolder.Rows(dgvFolder.CurrentRow.Index + 1).Cells("PathColumn")
        End If

    End Sub

    ''' <summary>
    ''' Returns True on the first row whose value equals strPath under plain string equality, so
    ''' "C:\a" and "C:\a\" count as different paths. It returns False for an empty grid.
    ''' </summary>
    Private Function CheckPath(ByVal strPath As String) As Boolean

        For Each DGVRow As DataGridViewRow In dgvFolder.Rows
            If strPath = DGVRow.Cells("PathColumn").Value Then
                Return True
            End If
        Next
        Return False

    End Function

End Class
