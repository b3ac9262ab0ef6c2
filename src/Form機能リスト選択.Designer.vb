<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form機能リスト選択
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
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox実行処理 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxキーコード送信 = New System.Windows.Forms.CheckBox()
        Me.CheckBox語句貼付 = New System.Windows.Forms.CheckBox()
        Me.CheckBoxメニュー = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 30
        Me.ListBox1.Location = New System.Drawing.Point(0, 0)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(483, 836)
        Me.ListBox1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(483, 836)
        Me.Panel1.TabIndex = 1
        '
        'CheckBox実行処理
        '
        Me.CheckBox実行処理.AutoSize = True
        Me.CheckBox実行処理.Font = New System.Drawing.Font("Meiryo UI", 13.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox実行処理.ForeColor = System.Drawing.Color.Green
        Me.CheckBox実行処理.Image = My.Resources.Resources.歯車
        Me.CheckBox実行処理.Location = New System.Drawing.Point(33, 8)
        Me.CheckBox実行処理.Name = "CheckBox実行処理"
        Me.CheckBox実行処理.Size = New System.Drawing.Size(92, 64)
        Me.CheckBox実行処理.TabIndex = 2
        Me.CheckBox実行処理.UseVisualStyleBackColor = True
        '
        'CheckBoxキーコード送信
        '
        Me.CheckBoxキーコード送信.AutoSize = True
        Me.CheckBoxキーコード送信.Font = New System.Drawing.Font("Meiryo UI", 13.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxキーコード送信.ForeColor = System.Drawing.Color.Green
        Me.CheckBoxキーコード送信.Image = My.Resources.Resources.リターン48
        Me.CheckBoxキーコード送信.Location = New System.Drawing.Point(146, 16)
        Me.CheckBoxキーコード送信.Name = "CheckBoxキーコード送信"
        Me.CheckBoxキーコード送信.Size = New System.Drawing.Size(76, 48)
        Me.CheckBoxキーコード送信.TabIndex = 3
        Me.CheckBoxキーコード送信.UseVisualStyleBackColor = True
        '
        'CheckBox語句貼付
        '
        Me.CheckBox語句貼付.AutoSize = True
        Me.CheckBox語句貼付.Font = New System.Drawing.Font("Meiryo UI", 13.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox語句貼付.ForeColor = System.Drawing.Color.Green
        Me.CheckBox語句貼付.Image = My.Resources.Resources.語句貼付
        Me.CheckBox語句貼付.Location = New System.Drawing.Point(252, 16)
        Me.CheckBox語句貼付.Name = "CheckBox語句貼付"
        Me.CheckBox語句貼付.Size = New System.Drawing.Size(76, 48)
        Me.CheckBox語句貼付.TabIndex = 4
        Me.CheckBox語句貼付.UseVisualStyleBackColor = True
        '
        'CheckBoxメニュー
        '
        Me.CheckBoxメニュー.AutoSize = True
        Me.CheckBoxメニュー.Font = New System.Drawing.Font("Meiryo UI", 13.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxメニュー.ForeColor = System.Drawing.Color.Green
        Me.CheckBoxメニュー.Image = My.Resources.Resources.メニュー
        Me.CheckBoxメニュー.Location = New System.Drawing.Point(359, 16)
        Me.CheckBoxメニュー.Name = "CheckBoxメニュー"
        Me.CheckBoxメニュー.Size = New System.Drawing.Size(76, 48)
        Me.CheckBoxメニュー.TabIndex = 5
        Me.CheckBoxメニュー.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(341, 924)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(130, 52)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = My.Resources.Resources.田
        Me.PictureBox1.Location = New System.Drawing.Point(211, 924)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(57, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Font = New System.Drawing.Font("Meiryo UI", 7.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonCancel.Location = New System.Drawing.Point(12, 924)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(116, 52)
        Me.ButtonCancel.TabIndex = 9
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Form機能リスト選択
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(483, 983)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxメニュー)
        Me.Controls.Add(Me.CheckBox語句貼付)
        Me.Controls.Add(Me.CheckBoxキーコード送信)
        Me.Controls.Add(Me.CheckBox実行処理)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form機能リスト選択"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "機能リスト選択"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox実行処理 As CheckBox
    Friend WithEvents CheckBoxキーコード送信 As CheckBox
    Friend WithEvents CheckBox語句貼付 As CheckBox
    Friend WithEvents CheckBoxメニュー As CheckBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ButtonCancel As Button
End Class
