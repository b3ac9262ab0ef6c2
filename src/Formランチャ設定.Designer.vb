<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formランチャ設定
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
        Me.ComboBoxタイプ = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button詳細 = New System.Windows.Forms.Button()
        Me.CheckBox実行後閉じない = New System.Windows.Forms.CheckBox()
        Me.CheckBox最前面表示 = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ComboBox枡横幅 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Buttonプラス横幅 = New System.Windows.Forms.Button()
        Me.Buttonマイナス横幅 = New System.Windows.Forms.Button()
        Me.Buttonマイナス縦幅 = New System.Windows.Forms.Button()
        Me.Buttonプラス縦幅 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox枡縦幅 = New System.Windows.Forms.ComboBox()
        Me.Label横幅増加1 = New System.Windows.Forms.Label()
        Me.Label縦幅増加1 = New System.Windows.Forms.Label()
        Me.Button枡幅更新 = New System.Windows.Forms.Button()
        Me.Labelアイコンサイズ = New System.Windows.Forms.Label()
        Me.ComboBoxアイコンサイズ = New System.Windows.Forms.ComboBox()
        Me.Buttonアイコンサイズ更新 = New System.Windows.Forms.Button()
        Me.CheckBoxアイコン無し = New System.Windows.Forms.CheckBox()
        Me.Labelフォント情報 = New System.Windows.Forms.Label()
        Me.Buttonフォント変更 = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.SuspendLayout()
        '
        'ComboBoxタイプ
        '
        Me.ComboBoxタイプ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxタイプ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxタイプ.FormattingEnabled = True
        Me.ComboBoxタイプ.Location = New System.Drawing.Point(152, 100)
        Me.ComboBoxタイプ.Name = "ComboBoxタイプ"
        Me.ComboBoxタイプ.Size = New System.Drawing.Size(257, 38)
        Me.ComboBoxタイプ.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(16, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 30)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "格子種別："
        '
        'Button詳細
        '
        Me.Button詳細.Location = New System.Drawing.Point(431, 93)
        Me.Button詳細.Name = "Button詳細"
        Me.Button詳細.Size = New System.Drawing.Size(177, 51)
        Me.Button詳細.TabIndex = 12
        Me.Button詳細.Text = "詳細設定(&S)"
        Me.Button詳細.UseVisualStyleBackColor = True
        '
        'CheckBox実行後閉じない
        '
        Me.CheckBox実行後閉じない.AutoSize = True
        Me.CheckBox実行後閉じない.Location = New System.Drawing.Point(48, 20)
        Me.CheckBox実行後閉じない.Name = "CheckBox実行後閉じない"
        Me.CheckBox実行後閉じない.Size = New System.Drawing.Size(237, 34)
        Me.CheckBox実行後閉じない.TabIndex = 0
        Me.CheckBox実行後閉じない.Text = "実行後閉じない(&C)"
        Me.CheckBox実行後閉じない.UseVisualStyleBackColor = True
        '
        'CheckBox最前面表示
        '
        Me.CheckBox最前面表示.AutoSize = True
        Me.CheckBox最前面表示.Location = New System.Drawing.Point(352, 20)
        Me.CheckBox最前面表示.Name = "CheckBox最前面表示"
        Me.CheckBox最前面表示.Size = New System.Drawing.Size(201, 34)
        Me.CheckBox最前面表示.TabIndex = 1
        Me.CheckBox最前面表示.Text = "最前面表示(&F)"
        Me.CheckBox最前面表示.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(392, 522)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(200, 60)
        Me.ButtonOK.TabIndex = 13
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ComboBox枡横幅
        '
        Me.ComboBox枡横幅.FormattingEnabled = True
        Me.ComboBox枡横幅.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBox枡横幅.Items.AddRange(New Object() {"100", "200", "300", "400"})
        Me.ComboBox枡横幅.Location = New System.Drawing.Point(224, 192)
        Me.ComboBox枡横幅.Name = "ComboBox枡横幅"
        Me.ComboBox枡横幅.Size = New System.Drawing.Size(128, 38)
        Me.ComboBox枡横幅.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(16, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(201, 30)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "格子の枡目横幅："
        '
        'Buttonプラス横幅
        '
        Me.Buttonプラス横幅.Location = New System.Drawing.Point(408, 188)
        Me.Buttonプラス横幅.Name = "Buttonプラス横幅"
        Me.Buttonプラス横幅.Size = New System.Drawing.Size(48, 51)
        Me.Buttonプラス横幅.TabIndex = 4
        Me.Buttonプラス横幅.Text = "＋"
        Me.Buttonプラス横幅.UseVisualStyleBackColor = True
        '
        'Buttonマイナス横幅
        '
        Me.Buttonマイナス横幅.Location = New System.Drawing.Point(360, 188)
        Me.Buttonマイナス横幅.Name = "Buttonマイナス横幅"
        Me.Buttonマイナス横幅.Size = New System.Drawing.Size(48, 51)
        Me.Buttonマイナス横幅.TabIndex = 3
        Me.Buttonマイナス横幅.Text = "－"
        Me.Buttonマイナス横幅.UseVisualStyleBackColor = True
        '
        'Buttonマイナス縦幅
        '
        Me.Buttonマイナス縦幅.Location = New System.Drawing.Point(360, 276)
        Me.Buttonマイナス縦幅.Name = "Buttonマイナス縦幅"
        Me.Buttonマイナス縦幅.Size = New System.Drawing.Size(48, 51)
        Me.Buttonマイナス縦幅.TabIndex = 8
        Me.Buttonマイナス縦幅.Text = "－"
        Me.Buttonマイナス縦幅.UseVisualStyleBackColor = True
        '
        'Buttonプラス縦幅
        '
        Me.Buttonプラス縦幅.Location = New System.Drawing.Point(408, 276)
        Me.Buttonプラス縦幅.Name = "Buttonプラス縦幅"
        Me.Buttonプラス縦幅.Size = New System.Drawing.Size(48, 51)
        Me.Buttonプラス縦幅.TabIndex = 9
        Me.Buttonプラス縦幅.Text = "＋"
        Me.Buttonプラス縦幅.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(16, 284)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(201, 30)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "格子の枡目縦幅："
        '
        'ComboBox枡縦幅
        '
        Me.ComboBox枡縦幅.FormattingEnabled = True
        Me.ComboBox枡縦幅.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBox枡縦幅.Items.AddRange(New Object() {"16", "24", "32", "48", "64", "128"})
        Me.ComboBox枡縦幅.Location = New System.Drawing.Point(224, 280)
        Me.ComboBox枡縦幅.Name = "ComboBox枡縦幅"
        Me.ComboBox枡縦幅.Size = New System.Drawing.Size(128, 38)
        Me.ComboBox枡縦幅.TabIndex = 7
        '
        'Label横幅増加1
        '
        Me.Label横幅増加1.AutoSize = True
        Me.Label横幅増加1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.Label横幅増加1.Font = New System.Drawing.Font("Yu Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label横幅増加1.ForeColor = System.Drawing.Color.Black
        Me.Label横幅増加1.Location = New System.Drawing.Point(464, 187)
        Me.Label横幅増加1.Name = "Label横幅増加1"
        Me.Label横幅増加1.Size = New System.Drawing.Size(49, 46)
        Me.Label横幅増加1.TabIndex = 5
        Me.Label横幅増加1.Text = "↔"
        '
        'Label縦幅増加1
        '
        Me.Label縦幅増加1.AutoSize = True
        Me.Label縦幅増加1.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.Label縦幅増加1.Font = New System.Drawing.Font("Yu Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label縦幅増加1.ForeColor = System.Drawing.Color.Black
        Me.Label縦幅増加1.Location = New System.Drawing.Point(472, 276)
        Me.Label縦幅増加1.Name = "Label縦幅増加1"
        Me.Label縦幅増加1.Size = New System.Drawing.Size(36, 46)
        Me.Label縦幅増加1.TabIndex = 10
        Me.Label縦幅増加1.Text = "↕"
        '
        'Button枡幅更新
        '
        Me.Button枡幅更新.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button枡幅更新.Location = New System.Drawing.Point(224, 231)
        Me.Button枡幅更新.Name = "Button枡幅更新"
        Me.Button枡幅更新.Size = New System.Drawing.Size(96, 43)
        Me.Button枡幅更新.TabIndex = 6
        Me.Button枡幅更新.Text = "更新"
        Me.Button枡幅更新.UseVisualStyleBackColor = True
        Me.Button枡幅更新.Visible = False
        '
        'Labelアイコンサイズ
        '
        Me.Labelアイコンサイズ.AutoSize = True
        Me.Labelアイコンサイズ.ForeColor = System.Drawing.Color.Green
        Me.Labelアイコンサイズ.Location = New System.Drawing.Point(16, 360)
        Me.Labelアイコンサイズ.Name = "Labelアイコンサイズ"
        Me.Labelアイコンサイズ.Size = New System.Drawing.Size(164, 30)
        Me.Labelアイコンサイズ.TabIndex = 14
        Me.Labelアイコンサイズ.Text = "アイコンサイズ："
        '
        'ComboBoxアイコンサイズ
        '
        Me.ComboBoxアイコンサイズ.FormattingEnabled = True
        Me.ComboBoxアイコンサイズ.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ComboBoxアイコンサイズ.Items.AddRange(New Object() {"12", "16", "24", "32", "48", "64", "96", "128"})
        Me.ComboBoxアイコンサイズ.Location = New System.Drawing.Point(224, 356)
        Me.ComboBoxアイコンサイズ.Name = "ComboBoxアイコンサイズ"
        Me.ComboBoxアイコンサイズ.Size = New System.Drawing.Size(128, 38)
        Me.ComboBoxアイコンサイズ.TabIndex = 15
        '
        'Buttonアイコンサイズ更新
        '
        Me.Buttonアイコンサイズ更新.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.Buttonアイコンサイズ更新.Location = New System.Drawing.Point(224, 390)
        Me.Buttonアイコンサイズ更新.Name = "Buttonアイコンサイズ更新"
        Me.Buttonアイコンサイズ更新.Size = New System.Drawing.Size(96, 44)
        Me.Buttonアイコンサイズ更新.TabIndex = 16
        Me.Buttonアイコンサイズ更新.Text = "更新"
        Me.Buttonアイコンサイズ更新.UseVisualStyleBackColor = True
        Me.Buttonアイコンサイズ更新.Visible = False
        '
        'CheckBoxアイコン無し
        '
        Me.CheckBoxアイコン無し.AutoSize = True
        Me.CheckBoxアイコン無し.Location = New System.Drawing.Point(392, 356)
        Me.CheckBoxアイコン無し.Name = "CheckBoxアイコン無し"
        Me.CheckBoxアイコン無し.Size = New System.Drawing.Size(156, 34)
        Me.CheckBoxアイコン無し.TabIndex = 17
        Me.CheckBoxアイコン無し.Text = "アイコン無し"
        Me.CheckBoxアイコン無し.UseVisualStyleBackColor = True
        '
        'Labelフォント情報
        '
        Me.Labelフォント情報.AutoSize = True
        Me.Labelフォント情報.Location = New System.Drawing.Point(216, 442)
        Me.Labelフォント情報.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Labelフォント情報.Name = "Labelフォント情報"
        Me.Labelフォント情報.Size = New System.Drawing.Size(104, 30)
        Me.Labelフォント情報.TabIndex = 67
        Me.Labelフォント情報.Text = "フォント名"
        '
        'Buttonフォント変更
        '
        Me.Buttonフォント変更.Location = New System.Drawing.Point(24, 442)
        Me.Buttonフォント変更.Margin = New System.Windows.Forms.Padding(6)
        Me.Buttonフォント変更.Name = "Buttonフォント変更"
        Me.Buttonフォント変更.Size = New System.Drawing.Size(168, 48)
        Me.Buttonフォント変更.TabIndex = 66
        Me.Buttonフォント変更.Text = "フォント変更"
        Me.Buttonフォント変更.UseVisualStyleBackColor = True
        '
        'Formランチャ設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(620, 594)
        Me.Controls.Add(Me.Labelフォント情報)
        Me.Controls.Add(Me.Buttonフォント変更)
        Me.Controls.Add(Me.CheckBoxアイコン無し)
        Me.Controls.Add(Me.Buttonアイコンサイズ更新)
        Me.Controls.Add(Me.ComboBoxアイコンサイズ)
        Me.Controls.Add(Me.Labelアイコンサイズ)
        Me.Controls.Add(Me.Button枡幅更新)
        Me.Controls.Add(Me.Buttonプラス横幅)
        Me.Controls.Add(Me.Label横幅増加1)
        Me.Controls.Add(Me.Buttonマイナス縦幅)
        Me.Controls.Add(Me.Buttonプラス縦幅)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBox枡縦幅)
        Me.Controls.Add(Me.Buttonマイナス横幅)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox枡横幅)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBox最前面表示)
        Me.Controls.Add(Me.CheckBox実行後閉じない)
        Me.Controls.Add(Me.Button詳細)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxタイプ)
        Me.Controls.Add(Me.Label縦幅増加1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formランチャ設定"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "フォルダの設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBoxタイプ As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Button詳細 As Button
    Friend WithEvents CheckBox実行後閉じない As CheckBox
    Friend WithEvents CheckBox最前面表示 As CheckBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ComboBox枡横幅 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Buttonプラス横幅 As Button
    Friend WithEvents Buttonマイナス横幅 As Button
    Friend WithEvents Buttonマイナス縦幅 As Button
    Friend WithEvents Buttonプラス縦幅 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox枡縦幅 As ComboBox
    Friend WithEvents Label横幅増加1 As Label
    Friend WithEvents Label縦幅増加1 As Label
    Friend WithEvents Button枡幅更新 As Button
    Friend WithEvents Labelアイコンサイズ As Label
    Friend WithEvents ComboBoxアイコンサイズ As ComboBox
    Friend WithEvents Buttonアイコンサイズ更新 As Button
    Friend WithEvents CheckBoxアイコン無し As CheckBox
    Friend WithEvents Labelフォント情報 As Label
    Friend WithEvents Buttonフォント変更 As Button
    Friend WithEvents FontDialog1 As FontDialog
End Class
