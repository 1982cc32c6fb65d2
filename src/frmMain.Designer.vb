<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmsMain = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsNotice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmsHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsNotice.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmsMain
        '
        Me.cmsMain.Name = "cmsMain"
        Me.cmsMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.cmsMain.Size = New System.Drawing.Size(153, 26)
        '
        'cmsNotice
        '
        Me.cmsNotice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmsSetup, Me.cmsSeparator1, Me.cmsHelp, Me.cmsAbout, Me.cmsExit})
        Me.cmsNotice.Name = "cmsNotice"
        Me.cmsNotice.Size = New System.Drawing.Size(156, 120)
        '
        'cmsSetup
        '
        Me.cmsSetup.Name = "cmsSetup"
        Me.cmsSetup.Size = New System.Drawing.Size(155, 22)
        Me.cmsSetup.Text = "設定(&S)..."
        '
        'cmsSeparator1
        '
        Me.cmsSeparator1.Name = "cmsSeparator1"
        Me.cmsSeparator1.Size = New System.Drawing.Size(152, 6)
        '
        'cmsHelp
        '
        Me.cmsHelp.Image = CType(resources.GetObject("cmsHelp.Image"), System.Drawing.Image)
        Me.cmsHelp.Name = "cmsHelp"
        Me.cmsHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.cmsHelp.Size = New System.Drawing.Size(155, 22)
        Me.cmsHelp.Text = "ヘルプ(&H)"
        '
        'cmsAbout
        '
        Me.cmsAbout.Name = "cmsAbout"
        Me.cmsAbout.Size = New System.Drawing.Size(155, 22)
        Me.cmsAbout.Text = "バージョン情報(&A)"
        '
        'cmsExit
        '
        Me.cmsExit.Name = "cmsExit"
        Me.cmsExit.Size = New System.Drawing.Size(155, 22)
        Me.cmsExit.Text = "終了(&X)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.Text = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.cmsNotice.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmsMain As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsNotice As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsExit As System.Windows.Forms.ToolStripMenuItem
    Private tsmiFolder As ToolStripMenuItem()

End Class
