<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_文章入力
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
        Me.TextBox文章 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Labelタイトル = New System.Windows.Forms.Label()
        Me.Buttonキーコード入力 = New System.Windows.Forms.Button()
        Me.PictureBox_Help = New System.Windows.Forms.PictureBox()
        Me.Button参照 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBox文章
        '
        Me.TextBox文章.AcceptsReturn = True
        Me.TextBox文章.AcceptsTab = True
        Me.TextBox文章.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TextBox文章.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TextBox文章.Location = New System.Drawing.Point(8, 64)
        Me.TextBox文章.MaxLength = 0
        Me.TextBox文章.Multiline = True
        Me.TextBox文章.Name = "TextBox文章"
        Me.TextBox文章.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox文章.Size = New System.Drawing.Size(944, 712)
        Me.TextBox文章.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(283, 42)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(282, 38)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(768, 782)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(176, 54)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "登録保存"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'Labelタイトル
        '
        Me.Labelタイトル.AutoSize = True
        Me.Labelタイトル.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Labelタイトル.Location = New System.Drawing.Point(72, 12)
        Me.Labelタイトル.Name = "Labelタイトル"
        Me.Labelタイトル.Size = New System.Drawing.Size(39, 36)
        Me.Labelタイトル.TabIndex = 5
        Me.Labelタイトル.Text = "　"
        '
        'Buttonキーコード入力
        '
        Me.Buttonキーコード入力.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Buttonキーコード入力.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonキーコード入力.Location = New System.Drawing.Point(217, 782)
        Me.Buttonキーコード入力.Name = "Buttonキーコード入力"
        Me.Buttonキーコード入力.Size = New System.Drawing.Size(176, 54)
        Me.Buttonキーコード入力.TabIndex = 6
        Me.Buttonキーコード入力.Text = "キーコード入力"
        Me.Buttonキーコード入力.UseVisualStyleBackColor = True
        Me.Buttonキーコード入力.Visible = False
        '
        'PictureBox_Help
        '
        Me.PictureBox_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_Help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox_Help.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox_Help.Image = My.Resources.Resources.help
        Me.PictureBox_Help.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox_Help.Location = New System.Drawing.Point(8, 780)
        Me.PictureBox_Help.Name = "PictureBox_Help"
        Me.PictureBox_Help.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox_Help.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox_Help.TabIndex = 62
        Me.PictureBox_Help.TabStop = False
        '
        'Button参照
        '
        Me.Button参照.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button参照.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button参照.Location = New System.Drawing.Point(78, 782)
        Me.Button参照.Name = "Button参照"
        Me.Button参照.Size = New System.Drawing.Size(119, 54)
        Me.Button参照.TabIndex = 63
        Me.Button参照.Text = "参照"
        Me.Button参照.UseVisualStyleBackColor = True
        Me.Button参照.Visible = False
        '
        'Form_文章入力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(960, 838)
        Me.Controls.Add(Me.Button参照)
        Me.Controls.Add(Me.PictureBox_Help)
        Me.Controls.Add(Me.Buttonキーコード入力)
        Me.Controls.Add(Me.TextBox文章)
        Me.Controls.Add(Me.Labelタイトル)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimizeBox = False
        Me.Name = "Form_文章入力"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "機能編集"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox文章 As TextBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Labelタイトル As Label
    Friend WithEvents Buttonキーコード入力 As Button
    Friend WithEvents PictureBox_Help As PictureBox
    Friend WithEvents Button参照 As Button
End Class
