<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form基本設定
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
        Me.Labelドラッグ幅 = New System.Windows.Forms.Label()
        Me.NumericUpDownドラッグ幅 = New System.Windows.Forms.NumericUpDown()
        Me.Labelメニュー画像 = New System.Windows.Forms.Label()
        Me.NumericUpDownメニュー画像幅 = New System.Windows.Forms.NumericUpDown()
        Me.Label掛 = New System.Windows.Forms.Label()
        Me.NumericUpDownメニュー画像高さ = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox規定のsettingFolder = New System.Windows.Forms.CheckBox()
        Me.Label設定フォルダ = New System.Windows.Forms.Label()
        Me.TextBoxSettingFolder = New System.Windows.Forms.TextBox()
        Me.Button参照 = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownドラッグ幅, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownメニュー画像幅, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownメニュー画像高さ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Labelドラッグ幅
        '
        Me.Labelドラッグ幅.AutoSize = True
        Me.Labelドラッグ幅.ForeColor = System.Drawing.Color.Teal
        Me.Labelドラッグ幅.Location = New System.Drawing.Point(24, 30)
        Me.Labelドラッグ幅.Name = "Labelドラッグ幅"
        Me.Labelドラッグ幅.Size = New System.Drawing.Size(240, 30)
        Me.Labelドラッグ幅.TabIndex = 0
        Me.Labelドラッグ幅.Text = "ドラッグ幅:"
        '
        'NumericUpDownドラッグ幅
        '
        Me.NumericUpDownドラッグ幅.Location = New System.Drawing.Point(330, 26)
        Me.NumericUpDownドラッグ幅.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownドラッグ幅.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownドラッグ幅.Name = "NumericUpDownドラッグ幅"
        Me.NumericUpDownドラッグ幅.Size = New System.Drawing.Size(140, 38)
        Me.NumericUpDownドラッグ幅.TabIndex = 1
        '
        'Labelメニュー画像
        '
        Me.Labelメニュー画像.AutoSize = True
        Me.Labelメニュー画像.ForeColor = System.Drawing.Color.Teal
        Me.Labelメニュー画像.Location = New System.Drawing.Point(24, 100)
        Me.Labelメニュー画像.Name = "Labelメニュー画像"
        Me.Labelメニュー画像.Size = New System.Drawing.Size(300, 30)
        Me.Labelメニュー画像.TabIndex = 2
        Me.Labelメニュー画像.Text = "メニューの画像サイズ:"
        '
        'NumericUpDownメニュー画像幅
        '
        Me.NumericUpDownメニュー画像幅.Location = New System.Drawing.Point(330, 96)
        Me.NumericUpDownメニュー画像幅.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownメニュー画像幅.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumericUpDownメニュー画像幅.Name = "NumericUpDownメニュー画像幅"
        Me.NumericUpDownメニュー画像幅.Size = New System.Drawing.Size(140, 38)
        Me.NumericUpDownメニュー画像幅.TabIndex = 3
        '
        'Label掛
        '
        Me.Label掛.AutoSize = True
        Me.Label掛.Location = New System.Drawing.Point(480, 100)
        Me.Label掛.Name = "Label掛"
        Me.Label掛.Size = New System.Drawing.Size(30, 30)
        Me.Label掛.TabIndex = 4
        Me.Label掛.Text = "×"
        '
        'NumericUpDownメニュー画像高さ
        '
        Me.NumericUpDownメニュー画像高さ.Location = New System.Drawing.Point(520, 96)
        Me.NumericUpDownメニュー画像高さ.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownメニュー画像高さ.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.NumericUpDownメニュー画像高さ.Name = "NumericUpDownメニュー画像高さ"
        Me.NumericUpDownメニュー画像高さ.Size = New System.Drawing.Size(140, 38)
        Me.NumericUpDownメニュー画像高さ.TabIndex = 5
        '
        'CheckBox規定のsettingFolder
        '
        Me.CheckBox規定のsettingFolder.AutoSize = True
        Me.CheckBox規定のsettingFolder.Location = New System.Drawing.Point(28, 176)
        Me.CheckBox規定のsettingFolder.Name = "CheckBox規定のsettingFolder"
        Me.CheckBox規定のsettingFolder.Size = New System.Drawing.Size(560, 34)
        Me.CheckBox規定のsettingFolder.TabIndex = 6
        Me.CheckBox規定のsettingFolder.Text = "規定の設定フォルダ (プログラムのフォルダの settings)"
        Me.CheckBox規定のsettingFolder.UseVisualStyleBackColor = True
        '
        'Label設定フォルダ
        '
        Me.Label設定フォルダ.AutoSize = True
        Me.Label設定フォルダ.ForeColor = System.Drawing.Color.Teal
        Me.Label設定フォルダ.Location = New System.Drawing.Point(24, 236)
        Me.Label設定フォルダ.Name = "Label設定フォルダ"
        Me.Label設定フォルダ.Size = New System.Drawing.Size(240, 30)
        Me.Label設定フォルダ.TabIndex = 7
        Me.Label設定フォルダ.Text = "設定フォルダ:"
        '
        'TextBoxSettingFolder
        '
        Me.TextBoxSettingFolder.Location = New System.Drawing.Point(24, 280)
        Me.TextBoxSettingFolder.Name = "TextBoxSettingFolder"
        Me.TextBoxSettingFolder.Size = New System.Drawing.Size(580, 38)
        Me.TextBoxSettingFolder.TabIndex = 8
        '
        'Button参照
        '
        Me.Button参照.Location = New System.Drawing.Point(620, 274)
        Me.Button参照.Name = "Button参照"
        Me.Button参照.Size = New System.Drawing.Size(116, 50)
        Me.Button参照.TabIndex = 9
        Me.Button参照.Text = "参照"
        Me.Button参照.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(440, 360)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(140, 52)
        Me.ButtonOK.TabIndex = 10
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(596, 360)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(140, 52)
        Me.ButtonCancel.TabIndex = 11
        Me.ButtonCancel.Text = "キャンセル"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Form基本設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(760, 436)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.Button参照)
        Me.Controls.Add(Me.TextBoxSettingFolder)
        Me.Controls.Add(Me.Label設定フォルダ)
        Me.Controls.Add(Me.CheckBox規定のsettingFolder)
        Me.Controls.Add(Me.NumericUpDownメニュー画像高さ)
        Me.Controls.Add(Me.Label掛)
        Me.Controls.Add(Me.NumericUpDownメニュー画像幅)
        Me.Controls.Add(Me.Labelメニュー画像)
        Me.Controls.Add(Me.NumericUpDownドラッグ幅)
        Me.Controls.Add(Me.Labelドラッグ幅)
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form基本設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "基本設定"
        CType(Me.NumericUpDownドラッグ幅, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownメニュー画像幅, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownメニュー画像高さ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Labelドラッグ幅 As Label
    Friend WithEvents NumericUpDownドラッグ幅 As NumericUpDown
    Friend WithEvents Labelメニュー画像 As Label
    Friend WithEvents NumericUpDownメニュー画像幅 As NumericUpDown
    Friend WithEvents Label掛 As Label
    Friend WithEvents NumericUpDownメニュー画像高さ As NumericUpDown
    Friend WithEvents CheckBox規定のsettingFolder As CheckBox
    Friend WithEvents Label設定フォルダ As Label
    Friend WithEvents TextBoxSettingFolder As TextBox
    Friend WithEvents Button参照 As Button
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
End Class
