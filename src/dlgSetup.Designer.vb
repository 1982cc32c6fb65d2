<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSetup
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tcSetup = New System.Windows.Forms.TabControl()
        Me.tpGeneral = New System.Windows.Forms.TabPage()
        Me.chkStartupFlag = New System.Windows.Forms.CheckBox()
        Me.chkHiddenFlag = New System.Windows.Forms.CheckBox()
        Me.tpFolder = New System.Windows.Forms.TabPage()
        Me.btnFileAdd = New System.Windows.Forms.Button()
        Me.dgvFolder = New System.Windows.Forms.DataGridView()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnFolderAdd = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.tcSetup.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        Me.tpFolder.SuspendLayout()
        CType(Me.dgvFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcSetup
        '
        Me.tcSetup.Controls.Add(Me.tpGeneral)
        Me.tcSetup.Controls.Add(Me.tpFolder)
        Me.tcSetup.Location = New System.Drawing.Point(16, 16)
        Me.tcSetup.Multiline = True
        Me.tcSetup.Name = "tcSetup"
        Me.tcSetup.SelectedIndex = 0
        Me.tcSetup.Size = New System.Drawing.Size(432, 272)
        Me.tcSetup.TabIndex = 4
        '
        'tpGeneral
        '
        Me.tpGeneral.Controls.Add(Me.chkStartupFlag)
        Me.tpGeneral.Controls.Add(Me.chkHiddenFlag)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 21)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(424, 247)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "全般"
        Me.tpGeneral.UseVisualStyleBackColor = True
        '
        'chkStartupFlag
        '
        Me.chkStartupFlag.AutoSize = True
        Me.chkStartupFlag.Location = New System.Drawing.Point(16, 56)
        Me.chkStartupFlag.Name = "chkStartupFlag"
        Me.chkStartupFlag.Size = New System.Drawing.Size(237, 16)
        Me.chkStartupFlag.TabIndex = 2
        Me.chkStartupFlag.Text = "スタートアップに登録し、PC起動時に起動する"
        Me.chkStartupFlag.UseVisualStyleBackColor = True
        '
        'chkHiddenFlag
        '
        Me.chkHiddenFlag.AutoSize = True
        Me.chkHiddenFlag.Location = New System.Drawing.Point(16, 24)
        Me.chkHiddenFlag.Name = "chkHiddenFlag"
        Me.chkHiddenFlag.Size = New System.Drawing.Size(216, 16)
        Me.chkHiddenFlag.TabIndex = 1
        Me.chkHiddenFlag.Text = "隠しファイルおよび隠しフォルダを表示する"
        Me.chkHiddenFlag.UseVisualStyleBackColor = True
        '
        'tpFolder
        '
        Me.tpFolder.Controls.Add(Me.btnDown)
        Me.tpFolder.Controls.Add(Me.btnUp)
        Me.tpFolder.Controls.Add(Me.btnFileAdd)
        Me.tpFolder.Controls.Add(Me.dgvFolder)
        Me.tpFolder.Controls.Add(Me.btnDelete)
        Me.tpFolder.Controls.Add(Me.btnFolderAdd)
        Me.tpFolder.Location = New System.Drawing.Point(4, 21)
        Me.tpFolder.Name = "tpFolder"
        Me.tpFolder.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFolder.Size = New System.Drawing.Size(424, 247)
        Me.tpFolder.TabIndex = 1
        Me.tpFolder.Text = "フォルダ"
        Me.tpFolder.UseVisualStyleBackColor = True
        '
        'btnFileAdd
        '
        Me.btnFileAdd.Location = New System.Drawing.Point(128, 208)
        Me.btnFileAdd.Name = "btnFileAdd"
        Me.btnFileAdd.Size = New System.Drawing.Size(104, 24)
        Me.btnFileAdd.TabIndex = 3
        Me.btnFileAdd.Text = "ファイルの追加(&F)..."
        Me.btnFileAdd.UseVisualStyleBackColor = True
        '
        'dgvFolder
        '
        Me.dgvFolder.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFolder.Location = New System.Drawing.Point(16, 16)
        Me.dgvFolder.Name = "dgvFolder"
        Me.dgvFolder.RowTemplate.Height = 21
        Me.dgvFolder.Size = New System.Drawing.Size(384, 176)
        Me.dgvFolder.TabIndex = 1
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(240, 208)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(104, 24)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "削除(&D)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnFolderAdd
        '
        Me.btnFolderAdd.Location = New System.Drawing.Point(16, 208)
        Me.btnFolderAdd.Name = "btnFolderAdd"
        Me.btnFolderAdd.Size = New System.Drawing.Size(104, 24)
        Me.btnFolderAdd.TabIndex = 2
        Me.btnFolderAdd.Text = "フォルダの追加(&D)..."
        Me.btnFolderAdd.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(264, 304)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(360, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(352, 208)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(24, 24)
        Me.btnUp.TabIndex = 5
        Me.btnUp.Text = "↑"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(376, 208)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(24, 24)
        Me.btnDown.TabIndex = 6
        Me.btnDown.Text = "↓"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'dlgSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 337)
        Me.Controls.Add(Me.tcSetup)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定"
        Me.tcSetup.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        Me.tpFolder.ResumeLayout(False)
        CType(Me.dgvFolder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tcSetup As System.Windows.Forms.TabControl
    Friend WithEvents tpFolder As System.Windows.Forms.TabPage
    Friend WithEvents dgvFolder As System.Windows.Forms.DataGridView
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnFolderAdd As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents chkStartupFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkHiddenFlag As System.Windows.Forms.CheckBox
    Friend WithEvents btnFileAdd As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
End Class
