<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formメニュー設定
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
        Me.Label定義名 = New System.Windows.Forms.Label()
        Me.ListBox項目リスト = New System.Windows.Forms.ListBox()
        Me.Button上へ = New System.Windows.Forms.Button()
        Me.Button下へ = New System.Windows.Forms.Button()
        Me.Button削除 = New System.Windows.Forms.Button()
        Me.Labelキー = New System.Windows.Forms.Label()
        Me.ComboBoxキー = New System.Windows.Forms.ComboBox()
        Me.Label項目名 = New System.Windows.Forms.Label()
        Me.TextBox項目名 = New System.Windows.Forms.TextBox()
        Me.Label種別 = New System.Windows.Forms.Label()
        Me.ComboBox機能種別 = New System.Windows.Forms.ComboBox()
        Me.PictureBox種別記号 = New System.Windows.Forms.PictureBox()
        Me.Buttonキーコード入力 = New System.Windows.Forms.Button()
        Me.Button機能編集 = New System.Windows.Forms.Button()
        Me.Buttonリンク変更 = New System.Windows.Forms.Button()
        Me.Label内容 = New System.Windows.Forms.Label()
        Me.TextBox機能設定 = New System.Windows.Forms.TextBox()
        Me.Label条件式 = New System.Windows.Forms.Label()
        Me.TextBox条件式 = New System.Windows.Forms.TextBox()
        Me.Button追加 = New System.Windows.Forms.Button()
        Me.Button更新 = New System.Windows.Forms.Button()
        Me.Button保存 = New System.Windows.Forms.Button()
        CType(Me.PictureBox種別記号, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label定義名
        '
        Me.Label定義名.AutoSize = True
        Me.Label定義名.ForeColor = System.Drawing.Color.Blue
        Me.Label定義名.Location = New System.Drawing.Point(20, 14)
        Me.Label定義名.Name = "Label定義名"
        Me.Label定義名.Size = New System.Drawing.Size(0, 30)
        Me.Label定義名.TabIndex = 0
        Me.Label定義名.Text = ""
        '
        'ListBox項目リスト
        '
        Me.ListBox項目リスト.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox項目リスト.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ListBox項目リスト.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox項目リスト.FormattingEnabled = True
        Me.ListBox項目リスト.ItemHeight = 30
        Me.ListBox項目リスト.Location = New System.Drawing.Point(20, 60)
        Me.ListBox項目リスト.Name = "ListBox項目リスト"
        Me.ListBox項目リスト.Size = New System.Drawing.Size(860, 394)
        Me.ListBox項目リスト.TabIndex = 1
        '
        'Button上へ
        '
        Me.Button上へ.BackColor = System.Drawing.Color.Gainsboro
        Me.Button上へ.Location = New System.Drawing.Point(20, 466)
        Me.Button上へ.Name = "Button上へ"
        Me.Button上へ.Size = New System.Drawing.Size(120, 52)
        Me.Button上へ.TabIndex = 2
        Me.Button上へ.Text = "▲ 上へ"
        Me.Button上へ.UseVisualStyleBackColor = False
        Me.Button上へ.Visible = False
        '
        'Button下へ
        '
        Me.Button下へ.BackColor = System.Drawing.Color.Gainsboro
        Me.Button下へ.Location = New System.Drawing.Point(150, 466)
        Me.Button下へ.Name = "Button下へ"
        Me.Button下へ.Size = New System.Drawing.Size(120, 52)
        Me.Button下へ.TabIndex = 3
        Me.Button下へ.Text = "▼ 下へ"
        Me.Button下へ.UseVisualStyleBackColor = False
        Me.Button下へ.Visible = False
        '
        'Button削除
        '
        Me.Button削除.BackColor = System.Drawing.Color.Gainsboro
        Me.Button削除.Location = New System.Drawing.Point(280, 466)
        Me.Button削除.Name = "Button削除"
        Me.Button削除.Size = New System.Drawing.Size(120, 52)
        Me.Button削除.TabIndex = 4
        Me.Button削除.Text = "削除"
        Me.Button削除.UseVisualStyleBackColor = False
        Me.Button削除.Visible = False
        '
        'Labelキー
        '
        Me.Labelキー.AutoSize = True
        Me.Labelキー.ForeColor = System.Drawing.Color.Teal
        Me.Labelキー.Location = New System.Drawing.Point(20, 540)
        Me.Labelキー.Name = "Labelキー"
        Me.Labelキー.Size = New System.Drawing.Size(70, 30)
        Me.Labelキー.TabIndex = 5
        Me.Labelキー.Text = "キー:"
        '
        'ComboBoxキー
        '
        Me.ComboBoxキー.FormattingEnabled = True
        Me.ComboBoxキー.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBoxキー.Location = New System.Drawing.Point(140, 536)
        Me.ComboBoxキー.Name = "ComboBoxキー"
        Me.ComboBoxキー.Size = New System.Drawing.Size(120, 38)
        Me.ComboBoxキー.TabIndex = 6
        '
        'Label項目名
        '
        Me.Label項目名.AutoSize = True
        Me.Label項目名.ForeColor = System.Drawing.Color.Teal
        Me.Label項目名.Location = New System.Drawing.Point(290, 540)
        Me.Label項目名.Name = "Label項目名"
        Me.Label項目名.Size = New System.Drawing.Size(70, 30)
        Me.Label項目名.TabIndex = 7
        Me.Label項目名.Text = "名前:"
        '
        'TextBox項目名
        '
        Me.TextBox項目名.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox項目名.Location = New System.Drawing.Point(380, 536)
        Me.TextBox項目名.Name = "TextBox項目名"
        Me.TextBox項目名.Size = New System.Drawing.Size(500, 38)
        Me.TextBox項目名.TabIndex = 8
        '
        'Label種別
        '
        Me.Label種別.AutoSize = True
        Me.Label種別.ForeColor = System.Drawing.Color.Teal
        Me.Label種別.Location = New System.Drawing.Point(20, 600)
        Me.Label種別.Name = "Label種別"
        Me.Label種別.Size = New System.Drawing.Size(70, 30)
        Me.Label種別.TabIndex = 9
        Me.Label種別.Text = "種別:"
        '
        'ComboBox機能種別
        '
        Me.ComboBox機能種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox機能種別.FormattingEnabled = True
        Me.ComboBox機能種別.Location = New System.Drawing.Point(140, 596)
        Me.ComboBox機能種別.Name = "ComboBox機能種別"
        Me.ComboBox機能種別.Size = New System.Drawing.Size(360, 38)
        Me.ComboBox機能種別.TabIndex = 10
        '
        'PictureBox種別記号
        '
        Me.PictureBox種別記号.Location = New System.Drawing.Point(510, 592)
        Me.PictureBox種別記号.Name = "PictureBox種別記号"
        Me.PictureBox種別記号.Size = New System.Drawing.Size(44, 44)
        Me.PictureBox種別記号.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox種別記号.TabIndex = 11
        Me.PictureBox種別記号.TabStop = False
        '
        'Buttonキーコード入力
        '
        Me.Buttonキーコード入力.BackColor = System.Drawing.Color.Gainsboro
        Me.Buttonキーコード入力.Location = New System.Drawing.Point(570, 588)
        Me.Buttonキーコード入力.Name = "Buttonキーコード入力"
        Me.Buttonキーコード入力.Size = New System.Drawing.Size(150, 52)
        Me.Buttonキーコード入力.TabIndex = 12
        Me.Buttonキーコード入力.Text = "キー入力"
        Me.Buttonキーコード入力.UseVisualStyleBackColor = False
        Me.Buttonキーコード入力.Visible = False
        '
        'Button機能編集
        '
        Me.Button機能編集.BackColor = System.Drawing.Color.Gainsboro
        Me.Button機能編集.Location = New System.Drawing.Point(570, 588)
        Me.Button機能編集.Name = "Button機能編集"
        Me.Button機能編集.Size = New System.Drawing.Size(150, 52)
        Me.Button機能編集.TabIndex = 13
        Me.Button機能編集.Text = "編集"
        Me.Button機能編集.UseVisualStyleBackColor = False
        Me.Button機能編集.Visible = False
        '
        'Buttonリンク変更
        '
        Me.Buttonリンク変更.BackColor = System.Drawing.Color.Gainsboro
        Me.Buttonリンク変更.Location = New System.Drawing.Point(730, 588)
        Me.Buttonリンク変更.Name = "Buttonリンク変更"
        Me.Buttonリンク変更.Size = New System.Drawing.Size(150, 52)
        Me.Buttonリンク変更.TabIndex = 14
        Me.Buttonリンク変更.Text = "参照"
        Me.Buttonリンク変更.UseVisualStyleBackColor = False
        Me.Buttonリンク変更.Visible = False
        '
        'Label内容
        '
        Me.Label内容.AutoSize = True
        Me.Label内容.ForeColor = System.Drawing.Color.Teal
        Me.Label内容.Location = New System.Drawing.Point(20, 660)
        Me.Label内容.Name = "Label内容"
        Me.Label内容.Size = New System.Drawing.Size(70, 30)
        Me.Label内容.TabIndex = 15
        Me.Label内容.Text = "内容:"
        '
        'TextBox機能設定
        '
        Me.TextBox機能設定.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox機能設定.Location = New System.Drawing.Point(140, 656)
        Me.TextBox機能設定.Multiline = True
        Me.TextBox機能設定.Name = "TextBox機能設定"
        Me.TextBox機能設定.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox機能設定.Size = New System.Drawing.Size(740, 120)
        Me.TextBox機能設定.TabIndex = 16
        '
        'Label条件式
        '
        Me.Label条件式.AutoSize = True
        Me.Label条件式.ForeColor = System.Drawing.Color.Teal
        Me.Label条件式.Location = New System.Drawing.Point(20, 800)
        Me.Label条件式.Name = "Label条件式"
        Me.Label条件式.Size = New System.Drawing.Size(70, 30)
        Me.Label条件式.TabIndex = 17
        Me.Label条件式.Text = "条件:"
        '
        'TextBox条件式
        '
        Me.TextBox条件式.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox条件式.Location = New System.Drawing.Point(140, 796)
        Me.TextBox条件式.Name = "TextBox条件式"
        Me.TextBox条件式.Size = New System.Drawing.Size(740, 38)
        Me.TextBox条件式.TabIndex = 18
        '
        'Button追加
        '
        Me.Button追加.BackColor = System.Drawing.Color.Gainsboro
        Me.Button追加.Location = New System.Drawing.Point(140, 860)
        Me.Button追加.Name = "Button追加"
        Me.Button追加.Size = New System.Drawing.Size(160, 52)
        Me.Button追加.TabIndex = 19
        Me.Button追加.Text = "追加"
        Me.Button追加.UseVisualStyleBackColor = False
        '
        'Button更新
        '
        Me.Button更新.BackColor = System.Drawing.Color.Gainsboro
        Me.Button更新.Location = New System.Drawing.Point(310, 860)
        Me.Button更新.Name = "Button更新"
        Me.Button更新.Size = New System.Drawing.Size(160, 52)
        Me.Button更新.TabIndex = 20
        Me.Button更新.Text = "更新"
        Me.Button更新.UseVisualStyleBackColor = False
        Me.Button更新.Visible = False
        '
        'Button保存
        '
        Me.Button保存.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button保存.BackColor = System.Drawing.Color.Gainsboro
        Me.Button保存.Location = New System.Drawing.Point(720, 860)
        Me.Button保存.Name = "Button保存"
        Me.Button保存.Size = New System.Drawing.Size(160, 52)
        Me.Button保存.TabIndex = 21
        Me.Button保存.Text = "保存"
        Me.Button保存.UseVisualStyleBackColor = False
        '
        'Formメニュー設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(900, 930)
        Me.Controls.Add(Me.Button保存)
        Me.Controls.Add(Me.Button更新)
        Me.Controls.Add(Me.Button追加)
        Me.Controls.Add(Me.TextBox条件式)
        Me.Controls.Add(Me.Label条件式)
        Me.Controls.Add(Me.TextBox機能設定)
        Me.Controls.Add(Me.Label内容)
        Me.Controls.Add(Me.Buttonリンク変更)
        Me.Controls.Add(Me.Button機能編集)
        Me.Controls.Add(Me.Buttonキーコード入力)
        Me.Controls.Add(Me.PictureBox種別記号)
        Me.Controls.Add(Me.ComboBox機能種別)
        Me.Controls.Add(Me.Label種別)
        Me.Controls.Add(Me.TextBox項目名)
        Me.Controls.Add(Me.Label項目名)
        Me.Controls.Add(Me.ComboBoxキー)
        Me.Controls.Add(Me.Labelキー)
        Me.Controls.Add(Me.Button削除)
        Me.Controls.Add(Me.Button下へ)
        Me.Controls.Add(Me.Button上へ)
        Me.Controls.Add(Me.ListBox項目リスト)
        Me.Controls.Add(Me.Label定義名)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formメニュー設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "メニュー設定"
        CType(Me.PictureBox種別記号, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label定義名 As Label
    Friend WithEvents ListBox項目リスト As ListBox
    Friend WithEvents Button上へ As Button
    Friend WithEvents Button下へ As Button
    Friend WithEvents Button削除 As Button
    Friend WithEvents Labelキー As Label
    Friend WithEvents ComboBoxキー As ComboBox
    Friend WithEvents Label項目名 As Label
    Friend WithEvents TextBox項目名 As TextBox
    Friend WithEvents Label種別 As Label
    Friend WithEvents ComboBox機能種別 As ComboBox
    Friend WithEvents PictureBox種別記号 As PictureBox
    Friend WithEvents Buttonキーコード入力 As Button
    Friend WithEvents Button機能編集 As Button
    Friend WithEvents Buttonリンク変更 As Button
    Friend WithEvents Label内容 As Label
    Friend WithEvents TextBox機能設定 As TextBox
    Friend WithEvents Label条件式 As Label
    Friend WithEvents TextBox条件式 As TextBox
    Friend WithEvents Button追加 As Button
    Friend WithEvents Button更新 As Button
    Friend WithEvents Button保存 As Button
End Class
