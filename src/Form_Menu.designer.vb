<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Menu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Menu))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip右クリック = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemメニューを編集する = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem名前変更 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemコピー = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem切り取り = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem貼り付け = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem閉じる = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip_Menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Label = New System.Windows.Forms.Label()
        Me.ContextMenuStrip右クリック.SuspendLayout()
        Me.ContextMenuStrip_Menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ContextMenuStrip右クリック
        '
        Me.ContextMenuStrip右クリック.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenuStrip右クリック.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.ContextMenuStrip右クリック.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip右クリック.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemメニューを編集する, Me.ToolStripMenuItem名前変更, Me.ToolStripMenuItem削除, Me.ToolStripMenuItemコピー, Me.ToolStripMenuItem切り取り, Me.ToolStripMenuItem貼り付け, Me.ToolStripSeparator2, Me.ToolStripMenuItem閉じる, Me.ToolStripSeparator5, Me.ToolStripMenuItem設定})
        Me.ContextMenuStrip右クリック.Name = "ContextMenuStrip右クリック"
        Me.ContextMenuStrip右クリック.ShowImageMargin = False
        Me.ContextMenuStrip右クリック.Size = New System.Drawing.Size(285, 304)
        '
        'ToolStripMenuItemメニューを編集する
        '
        Me.ToolStripMenuItemメニューを編集する.Name = "ToolStripMenuItemメニューを編集する"
        Me.ToolStripMenuItemメニューを編集する.ShortcutKeyDisplayString = "Ctrl+Click"
        Me.ToolStripMenuItemメニューを編集する.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItemメニューを編集する.Text = "編集(&E)"
        '
        'ToolStripMenuItem名前変更
        '
        Me.ToolStripMenuItem名前変更.Name = "ToolStripMenuItem名前変更"
        Me.ToolStripMenuItem名前変更.ShortcutKeyDisplayString = "Ctrl+R"
        Me.ToolStripMenuItem名前変更.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem名前変更.Text = "名前変更(&R)"
        '
        'ToolStripMenuItem削除
        '
        Me.ToolStripMenuItem削除.Name = "ToolStripMenuItem削除"
        Me.ToolStripMenuItem削除.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem削除.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem削除.Text = "削除(&D)"
        '
        'ToolStripMenuItemコピー
        '
        Me.ToolStripMenuItemコピー.Name = "ToolStripMenuItemコピー"
        Me.ToolStripMenuItemコピー.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemコピー.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItemコピー.Text = "コピー(&C)"
        '
        'ToolStripMenuItem切り取り
        '
        Me.ToolStripMenuItem切り取り.Name = "ToolStripMenuItem切り取り"
        Me.ToolStripMenuItem切り取り.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem切り取り.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem切り取り.Text = "切り取り(&X)"
        '
        'ToolStripMenuItem貼り付け
        '
        Me.ToolStripMenuItem貼り付け.Name = "ToolStripMenuItem貼り付け"
        Me.ToolStripMenuItem貼り付け.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem貼り付け.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem貼り付け.Text = "貼り付け(&V)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(281, 6)
        '
        'ToolStripMenuItem閉じる
        '
        Me.ToolStripMenuItem閉じる.Name = "ToolStripMenuItem閉じる"
        Me.ToolStripMenuItem閉じる.ShortcutKeyDisplayString = "Space"
        Me.ToolStripMenuItem閉じる.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem閉じる.Text = "閉じる"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(281, 6)
        '
        'ToolStripMenuItem設定
        '
        Me.ToolStripMenuItem設定.Name = "ToolStripMenuItem設定"
        Me.ToolStripMenuItem設定.Size = New System.Drawing.Size(284, 36)
        Me.ToolStripMenuItem設定.Text = "設定(&S)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(256, 6)
        '
        'ContextMenuStrip_Menu
        '
        Me.ContextMenuStrip_Menu.AutoClose = False
        Me.ContextMenuStrip_Menu.DataBindings.Add(New System.Windows.Forms.Binding("ImageScalingSize", My.MySettings.Default, "MenuImageSize", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ContextMenuStrip_Menu.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip_Menu.ImageScalingSize = My.MySettings.Default.MenuImageSize
        Me.ContextMenuStrip_Menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1})
        Me.ContextMenuStrip_Menu.Name = "ContextMenuStrip_Menu"
        Me.ContextMenuStrip_Menu.Size = New System.Drawing.Size(61, 10)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.ForeColor = System.Drawing.Color.Fuchsia
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(57, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label.Location = New System.Drawing.Point(12, 9)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(0, 36)
        Me.Label.TabIndex = 2
        '
        'Form_Menu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(314, 442)
        Me.Controls.Add(Me.Label)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Menu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.TopMost = True
        Me.ContextMenuStrip右クリック.ResumeLayout(False)
        Me.ContextMenuStrip_Menu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ContextMenuStrip_Menu As ContextMenuStrip
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ContextMenuStrip右クリック As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem閉じる As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemメニューを編集する As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem設定 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem削除 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemコピー As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem切り取り As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem貼り付け As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem名前変更 As ToolStripMenuItem
    Friend WithEvents Label As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
End Class
