<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Formランチャボタン表現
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
        Me.Panel格子枠 = New System.Windows.Forms.Panel()
        Me.Button背景色3 = New System.Windows.Forms.Button()
        Me.Button文字色3 = New System.Windows.Forms.Button()
        Me.Button背景色1 = New System.Windows.Forms.Button()
        Me.Button背景色0 = New System.Windows.Forms.Button()
        Me.Button文字色1 = New System.Windows.Forms.Button()
        Me.Button背景色2 = New System.Windows.Forms.Button()
        Me.Button文字色2 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button枠色 = New System.Windows.Forms.Button()
        Me.Label_Flat枠幅 = New System.Windows.Forms.Label()
        Me.NumericUpDown_Flat枠幅 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBoxサンプルテキスト = New System.Windows.Forms.ComboBox()
        Me.Button格子枠色 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NumericUpDown格子枠幅 = New System.Windows.Forms.NumericUpDown()
        Me.Buttonサンプル = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxアイコン位置 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxFlatStyle = New System.Windows.Forms.ComboBox()
        Me.ComboBoxアイコン配置 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBoxテキスト位置 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox定義名 = New System.Windows.Forms.ComboBox()
        Me.Buttonボタン定義 = New System.Windows.Forms.Button()
        Me.Button保存 = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer適用 = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox説明 = New System.Windows.Forms.TextBox()
        Me.Panel格子枠.SuspendLayout()
        CType(Me.NumericUpDown_Flat枠幅, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown格子枠幅, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel格子枠
        '
        Me.Panel格子枠.Controls.Add(Me.Button背景色3)
        Me.Panel格子枠.Controls.Add(Me.Button文字色3)
        Me.Panel格子枠.Controls.Add(Me.Button背景色1)
        Me.Panel格子枠.Controls.Add(Me.Button背景色0)
        Me.Panel格子枠.Controls.Add(Me.Button文字色1)
        Me.Panel格子枠.Controls.Add(Me.Button背景色2)
        Me.Panel格子枠.Controls.Add(Me.Button文字色2)
        Me.Panel格子枠.Location = New System.Drawing.Point(112, 162)
        Me.Panel格子枠.Name = "Panel格子枠"
        Me.Panel格子枠.Size = New System.Drawing.Size(269, 267)
        Me.Panel格子枠.TabIndex = 47
        '
        'Button背景色3
        '
        Me.Button背景色3.BackColor = System.Drawing.Color.White
        Me.Button背景色3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button背景色3.ForeColor = System.Drawing.Color.Black
        Me.Button背景色3.Location = New System.Drawing.Point(9, 199)
        Me.Button背景色3.Margin = New System.Windows.Forms.Padding(6)
        Me.Button背景色3.Name = "Button背景色3"
        Me.Button背景色3.Size = New System.Drawing.Size(128, 56)
        Me.Button背景色3.TabIndex = 52
        Me.Button背景色3.Text = "背景色"
        Me.Button背景色3.UseVisualStyleBackColor = False
        '
        'Button文字色3
        '
        Me.Button文字色3.BackColor = System.Drawing.Color.White
        Me.Button文字色3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button文字色3.ForeColor = System.Drawing.Color.Black
        Me.Button文字色3.Location = New System.Drawing.Point(146, 199)
        Me.Button文字色3.Margin = New System.Windows.Forms.Padding(6)
        Me.Button文字色3.Name = "Button文字色3"
        Me.Button文字色3.Size = New System.Drawing.Size(112, 56)
        Me.Button文字色3.TabIndex = 51
        Me.Button文字色3.Text = "文字色"
        Me.Button文字色3.UseVisualStyleBackColor = False
        '
        'Button背景色1
        '
        Me.Button背景色1.BackColor = System.Drawing.Color.LightYellow
        Me.Button背景色1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button背景色1.ForeColor = System.Drawing.Color.Black
        Me.Button背景色1.Location = New System.Drawing.Point(9, 72)
        Me.Button背景色1.Margin = New System.Windows.Forms.Padding(6)
        Me.Button背景色1.Name = "Button背景色1"
        Me.Button背景色1.Size = New System.Drawing.Size(128, 56)
        Me.Button背景色1.TabIndex = 5
        Me.Button背景色1.Text = "背景色"
        Me.Button背景色1.UseVisualStyleBackColor = False
        '
        'Button背景色0
        '
        Me.Button背景色0.BackColor = System.Drawing.Color.AliceBlue
        Me.Button背景色0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button背景色0.ForeColor = System.Drawing.Color.Black
        Me.Button背景色0.Location = New System.Drawing.Point(9, 8)
        Me.Button背景色0.Margin = New System.Windows.Forms.Padding(6)
        Me.Button背景色0.Name = "Button背景色0"
        Me.Button背景色0.Size = New System.Drawing.Size(128, 56)
        Me.Button背景色0.TabIndex = 2
        Me.Button背景色0.Text = "背景色"
        Me.Button背景色0.UseVisualStyleBackColor = False
        '
        'Button文字色1
        '
        Me.Button文字色1.BackColor = System.Drawing.Color.LightYellow
        Me.Button文字色1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button文字色1.ForeColor = System.Drawing.Color.Black
        Me.Button文字色1.Location = New System.Drawing.Point(146, 72)
        Me.Button文字色1.Margin = New System.Windows.Forms.Padding(6)
        Me.Button文字色1.Name = "Button文字色1"
        Me.Button文字色1.Size = New System.Drawing.Size(112, 56)
        Me.Button文字色1.TabIndex = 4
        Me.Button文字色1.Text = "文字色"
        Me.Button文字色1.UseVisualStyleBackColor = False
        '
        'Button背景色2
        '
        Me.Button背景色2.BackColor = System.Drawing.Color.White
        Me.Button背景色2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button背景色2.ForeColor = System.Drawing.Color.Black
        Me.Button背景色2.Location = New System.Drawing.Point(9, 136)
        Me.Button背景色2.Margin = New System.Windows.Forms.Padding(6)
        Me.Button背景色2.Name = "Button背景色2"
        Me.Button背景色2.Size = New System.Drawing.Size(128, 56)
        Me.Button背景色2.TabIndex = 8
        Me.Button背景色2.Text = "背景色"
        Me.Button背景色2.UseVisualStyleBackColor = False
        '
        'Button文字色2
        '
        Me.Button文字色2.BackColor = System.Drawing.Color.White
        Me.Button文字色2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button文字色2.ForeColor = System.Drawing.Color.Black
        Me.Button文字色2.Location = New System.Drawing.Point(146, 136)
        Me.Button文字色2.Margin = New System.Windows.Forms.Padding(6)
        Me.Button文字色2.Name = "Button文字色2"
        Me.Button文字色2.Size = New System.Drawing.Size(112, 56)
        Me.Button文字色2.TabIndex = 7
        Me.Button文字色2.Text = "文字色"
        Me.Button文字色2.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(15, 241)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(92, 30)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "フォルダ:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(32, 183)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 30)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "空欄:"
        '
        'Button枠色
        '
        Me.Button枠色.BackColor = System.Drawing.Color.AliceBlue
        Me.Button枠色.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Button枠色.FlatAppearance.BorderSize = 0
        Me.Button枠色.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button枠色.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button枠色.ForeColor = System.Drawing.Color.Black
        Me.Button枠色.Location = New System.Drawing.Point(395, 298)
        Me.Button枠色.Margin = New System.Windows.Forms.Padding(6)
        Me.Button枠色.Name = "Button枠色"
        Me.Button枠色.Size = New System.Drawing.Size(96, 56)
        Me.Button枠色.TabIndex = 3
        Me.Button枠色.Text = "枠色"
        Me.Button枠色.UseVisualStyleBackColor = False
        '
        'Label_Flat枠幅
        '
        Me.Label_Flat枠幅.AutoSize = True
        Me.Label_Flat枠幅.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label_Flat枠幅.Location = New System.Drawing.Point(400, 374)
        Me.Label_Flat枠幅.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label_Flat枠幅.Name = "Label_Flat枠幅"
        Me.Label_Flat枠幅.Size = New System.Drawing.Size(85, 30)
        Me.Label_Flat枠幅.TabIndex = 68
        Me.Label_Flat枠幅.Text = "枠線幅"
        '
        'NumericUpDown_Flat枠幅
        '
        Me.NumericUpDown_Flat枠幅.Font = New System.Drawing.Font("Meiryo UI", 10.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown_Flat枠幅.Location = New System.Drawing.Point(496, 366)
        Me.NumericUpDown_Flat枠幅.Margin = New System.Windows.Forms.Padding(6)
        Me.NumericUpDown_Flat枠幅.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown_Flat枠幅.Name = "NumericUpDown_Flat枠幅"
        Me.NumericUpDown_Flat枠幅.Size = New System.Drawing.Size(80, 44)
        Me.NumericUpDown_Flat枠幅.TabIndex = 46
        Me.NumericUpDown_Flat枠幅.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ComboBoxサンプルテキスト
        '
        Me.ComboBoxサンプルテキスト.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxサンプルテキスト.FormattingEnabled = True
        Me.ComboBoxサンプルテキスト.Items.AddRange(New Object() {"表示文字列", "12345678901234567890", "ABCDEFGHIJKLMNOPQRSTUVRZ", "abcdefghijklmnopqrstuvrz"})
        Me.ComboBoxサンプルテキスト.Location = New System.Drawing.Point(194, 451)
        Me.ComboBoxサンプルテキスト.Name = "ComboBoxサンプルテキスト"
        Me.ComboBoxサンプルテキスト.Size = New System.Drawing.Size(383, 38)
        Me.ComboBoxサンプルテキスト.TabIndex = 53
        Me.ComboBoxサンプルテキスト.Text = "表示文字列"
        '
        'Button格子枠色
        '
        Me.Button格子枠色.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button格子枠色.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button格子枠色.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button格子枠色.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button格子枠色.ForeColor = System.Drawing.Color.Black
        Me.Button格子枠色.Location = New System.Drawing.Point(389, 162)
        Me.Button格子枠色.Margin = New System.Windows.Forms.Padding(6)
        Me.Button格子枠色.Name = "Button格子枠色"
        Me.Button格子枠色.Size = New System.Drawing.Size(181, 48)
        Me.Button格子枠色.TabIndex = 49
        Me.Button格子枠色.Text = "格子色指定"
        Me.Button格子枠色.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(390, 225)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 30)
        Me.Label10.TabIndex = 67
        Me.Label10.Text = "格子幅:"
        '
        'NumericUpDown格子枠幅
        '
        Me.NumericUpDown格子枠幅.Font = New System.Drawing.Font("Meiryo UI", 10.875!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NumericUpDown格子枠幅.Location = New System.Drawing.Point(496, 217)
        Me.NumericUpDown格子枠幅.Margin = New System.Windows.Forms.Padding(6)
        Me.NumericUpDown格子枠幅.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumericUpDown格子枠幅.Name = "NumericUpDown格子枠幅"
        Me.NumericUpDown格子枠幅.Size = New System.Drawing.Size(80, 44)
        Me.NumericUpDown格子枠幅.TabIndex = 48
        Me.NumericUpDown格子枠幅.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Buttonサンプル
        '
        Me.Buttonサンプル.BackColor = System.Drawing.Color.White
        Me.Buttonサンプル.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonサンプル.Image = My.Resources.Resources.M48
        Me.Buttonサンプル.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Buttonサンプル.Location = New System.Drawing.Point(293, 564)
        Me.Buttonサンプル.Margin = New System.Windows.Forms.Padding(6)
        Me.Buttonサンプル.Name = "Buttonサンプル"
        Me.Buttonサンプル.Size = New System.Drawing.Size(288, 147)
        Me.Buttonサンプル.TabIndex = 61
        Me.Buttonサンプル.Text = "表示文字列"
        Me.Buttonサンプル.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Buttonサンプル.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Buttonサンプル.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(280, 106)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 30)
        Me.Label8.TabIndex = 66
        Me.Label8.Text = "スタイル:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(18, 459)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(162, 30)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "サンプルテキスト"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboBoxアイコン位置
        '
        Me.ComboBoxアイコン位置.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxアイコン位置.FormattingEnabled = True
        Me.ComboBoxアイコン位置.Items.AddRange(New Object() {"左上", "上", "右上", "左", "中央", "右", "左下", "下", "右下"})
        Me.ComboBoxアイコン位置.Location = New System.Drawing.Point(162, 563)
        Me.ComboBoxアイコン位置.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxアイコン位置.MaxDropDownItems = 9
        Me.ComboBoxアイコン位置.Name = "ComboBoxアイコン位置"
        Me.ComboBoxアイコン位置.Size = New System.Drawing.Size(96, 38)
        Me.ComboBoxアイコン位置.TabIndex = 56
        '
        'ComboBoxFlatStyle
        '
        Me.ComboBoxFlatStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFlatStyle.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxFlatStyle.FormattingEnabled = True
        Me.ComboBoxFlatStyle.Items.AddRange(New Object() {"Flat", "Popup", "Standard"})
        Me.ComboBoxFlatStyle.Location = New System.Drawing.Point(387, 103)
        Me.ComboBoxFlatStyle.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxFlatStyle.MaxDropDownItems = 9
        Me.ComboBoxFlatStyle.Name = "ComboBoxFlatStyle"
        Me.ComboBoxFlatStyle.Size = New System.Drawing.Size(196, 38)
        Me.ComboBoxFlatStyle.TabIndex = 45
        '
        'ComboBoxアイコン配置
        '
        Me.ComboBoxアイコン配置.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxアイコン配置.FormattingEnabled = True
        Me.ComboBoxアイコン配置.Items.AddRange(New Object() {"重", "上", "下", "左", "右"})
        Me.ComboBoxアイコン配置.Location = New System.Drawing.Point(253, 512)
        Me.ComboBoxアイコン配置.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxアイコン配置.MaxDropDownItems = 9
        Me.ComboBoxアイコン配置.Name = "ComboBoxアイコン配置"
        Me.ComboBoxアイコン配置.Size = New System.Drawing.Size(92, 38)
        Me.ComboBoxアイコン配置.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(18, 515)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 30)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "アイコン配置 テキストの"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ComboBoxテキスト位置
        '
        Me.ComboBoxテキスト位置.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxテキスト位置.FormattingEnabled = True
        Me.ComboBoxテキスト位置.Items.AddRange(New Object() {"左上", "上", "右上", "左", "中央", "右", "左下", "下", "右下"})
        Me.ComboBoxテキスト位置.Location = New System.Drawing.Point(161, 629)
        Me.ComboBoxテキスト位置.Margin = New System.Windows.Forms.Padding(6)
        Me.ComboBoxテキスト位置.MaxDropDownItems = 9
        Me.ComboBoxテキスト位置.Name = "ComboBoxテキスト位置"
        Me.ComboBoxテキスト位置.Size = New System.Drawing.Size(96, 38)
        Me.ComboBoxテキスト位置.TabIndex = 60
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(18, 571)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 30)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "アイコン位置"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(15, 632)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(134, 30)
        Me.Label4.TabIndex = 62
        Me.Label4.Text = "テキスト位置"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.Controls.Add(Me.ComboBox定義名)
        Me.Panel1.Controls.Add(Me.Buttonボタン定義)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(604, 74)
        Me.Panel1.TabIndex = 44
        '
        'ComboBox定義名
        '
        Me.ComboBox定義名.Font = New System.Drawing.Font("Meiryo UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox定義名.FormattingEnabled = True
        Me.ComboBox定義名.Location = New System.Drawing.Point(166, 12)
        Me.ComboBox定義名.Name = "ComboBox定義名"
        Me.ComboBox定義名.Size = New System.Drawing.Size(204, 49)
        Me.ComboBox定義名.TabIndex = 3
        '
        'Buttonボタン定義
        '
        Me.Buttonボタン定義.BackColor = System.Drawing.Color.Transparent
        Me.Buttonボタン定義.FlatAppearance.BorderSize = 0
        Me.Buttonボタン定義.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Buttonボタン定義.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Buttonボタン定義.Font = New System.Drawing.Font("Meiryo UI", 10.125!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Buttonボタン定義.ForeColor = System.Drawing.Color.Blue
        Me.Buttonボタン定義.Location = New System.Drawing.Point(10, 8)
        Me.Buttonボタン定義.Margin = New System.Windows.Forms.Padding(6)
        Me.Buttonボタン定義.Name = "Buttonボタン定義"
        Me.Buttonボタン定義.Size = New System.Drawing.Size(168, 56)
        Me.Buttonボタン定義.TabIndex = 5
        Me.Buttonボタン定義.Text = "ボタン定義:"
        Me.Buttonボタン定義.UseVisualStyleBackColor = False
        '
        'Button保存
        '
        Me.Button保存.Location = New System.Drawing.Point(203, 735)
        Me.Button保存.Name = "Button保存"
        Me.Button保存.Size = New System.Drawing.Size(197, 49)
        Me.Button保存.TabIndex = 6
        Me.Button保存.Text = "保存"
        Me.Button保存.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Timer適用
        '
        Me.Timer適用.Interval = 2000
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(32, 311)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 30)
        Me.Label9.TabIndex = 53
        Me.Label9.Text = "通常:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(32, 366)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 30)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "特別:"
        '
        'TextBox説明
        '
        Me.TextBox説明.Location = New System.Drawing.Point(20, 98)
        Me.TextBox説明.Name = "TextBox説明"
        Me.TextBox説明.Size = New System.Drawing.Size(241, 38)
        Me.TextBox説明.TabIndex = 7
        '
        'Formランチャボタン表現
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(604, 802)
        Me.Controls.Add(Me.Button保存)
        Me.Controls.Add(Me.TextBox説明)
        Me.Controls.Add(Me.Button格子枠色)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Panel格子枠)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label_Flat枠幅)
        Me.Controls.Add(Me.NumericUpDown_Flat枠幅)
        Me.Controls.Add(Me.ComboBoxサンプルテキスト)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button枠色)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NumericUpDown格子枠幅)
        Me.Controls.Add(Me.Buttonサンプル)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxアイコン位置)
        Me.Controls.Add(Me.ComboBoxFlatStyle)
        Me.Controls.Add(Me.ComboBoxアイコン配置)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBoxテキスト位置)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formランチャボタン表現"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ボタン表現の定義"
        Me.Panel格子枠.ResumeLayout(False)
        CType(Me.NumericUpDown_Flat枠幅, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown格子枠幅, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel格子枠 As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Button背景色1 As Button
    Friend WithEvents Button背景色0 As Button
    Friend WithEvents Button枠色 As Button
    Friend WithEvents Button文字色1 As Button
    Friend WithEvents Button背景色2 As Button
    Friend WithEvents Button文字色2 As Button
    Friend WithEvents Label_Flat枠幅 As Label
    Friend WithEvents NumericUpDown_Flat枠幅 As NumericUpDown
    Friend WithEvents ComboBoxサンプルテキスト As ComboBox
    Friend WithEvents Button格子枠色 As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents NumericUpDown格子枠幅 As NumericUpDown
    Friend WithEvents Buttonサンプル As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBoxアイコン位置 As ComboBox
    Friend WithEvents ComboBoxFlatStyle As ComboBox
    Friend WithEvents ComboBoxアイコン配置 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ComboBoxテキスト位置 As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ComboBox定義名 As ComboBox
    Friend WithEvents Buttonボタン定義 As Button
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Timer適用 As Timer
    Friend WithEvents Button背景色3 As Button
    Friend WithEvents Button文字色3 As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Button保存 As Button
    Friend WithEvents TextBox説明 As TextBox
End Class
