<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form設定MB管理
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form設定MB管理))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button編集 = New System.Windows.Forms.Button()
        Me.Button削除 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(529, 737)
        Me.Panel1.TabIndex = 0
        '
        'ListBox1
        '
        Me.ListBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 30
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(529, 737)
        Me.ListBox1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem編集, Me.ToolStripMenuItem削除})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(177, 80)
        '
        'ToolStripMenuItem編集
        '
        Me.ToolStripMenuItem編集.Name = "ToolStripMenuItem編集"
        Me.ToolStripMenuItem編集.Size = New System.Drawing.Size(176, 38)
        Me.ToolStripMenuItem編集.Text = "編集 (&E)"
        '
        'ToolStripMenuItem削除
        '
        Me.ToolStripMenuItem削除.Name = "ToolStripMenuItem削除"
        Me.ToolStripMenuItem削除.Size = New System.Drawing.Size(176, 38)
        Me.ToolStripMenuItem削除.Text = "削除 (&D)"
        '
        'Button編集
        '
        Me.Button編集.Location = New System.Drawing.Point(355, 749)
        Me.Button編集.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button編集.Name = "Button編集"
        Me.Button編集.Size = New System.Drawing.Size(104, 48)
        Me.Button編集.TabIndex = 6
        Me.Button編集.Text = "編集"
        Me.Button編集.UseVisualStyleBackColor = True
        Me.Button編集.Visible = False
        '
        'Button削除
        '
        Me.Button削除.Location = New System.Drawing.Point(22, 749)
        Me.Button削除.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button削除.Name = "Button削除"
        Me.Button削除.Size = New System.Drawing.Size(95, 48)
        Me.Button削除.TabIndex = 5
        Me.Button削除.Text = "削除"
        Me.Button削除.UseVisualStyleBackColor = True
        Me.Button削除.Visible = False
        '
        'Form設定MB管理
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(532, 810)
        Me.Controls.Add(Me.Button編集)
        Me.Controls.Add(Me.Button削除)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form設定MB管理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "アプリ別 マウスボタン設定リスト"
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Button編集 As Button
    Friend WithEvents Button削除 As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem編集 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem削除 As ToolStripMenuItem
End Class
