<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form設定マウス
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form設定マウス))
        Me.ListBox定義リスト = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_コピー = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem貼付け = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button貼付 = New System.Windows.Forms.Button()
        Me.Button_複写 = New System.Windows.Forms.Button()
        Me.Button削除 = New System.Windows.Forms.Button()
        Me.Label設定名 = New System.Windows.Forms.Label()
        Me.Label対象ソフト = New System.Windows.Forms.Label()
        Me.TextBoxポップ表示 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox機能種別 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox_Alt = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Ctrl = New System.Windows.Forms.CheckBox()
        Me.ComboBoxボタン = New System.Windows.Forms.ComboBox()
        Me.CheckBox_Shift = New System.Windows.Forms.CheckBox()
        Me.Button設定登録 = New System.Windows.Forms.Button()
        Me.TextBox機能設定 = New System.Windows.Forms.TextBox()
        Me.PictureBox_Help = New System.Windows.Forms.PictureBox()
        Me.PictureBox種別記号 = New System.Windows.Forms.PictureBox()
        Me.Buttonリンク変更 = New System.Windows.Forms.Button()
        Me.Button機能編集 = New System.Windows.Forms.Button()
        Me.Button_Msg = New System.Windows.Forms.Button()
        Me.ComboBoxジェスチャー = New System.Windows.Forms.ComboBox()
        Me.PictureBox_Help機能 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button設定リスト = New System.Windows.Forms.Button()
        Me.Buttonクリア = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox種別記号, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Help機能, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox定義リスト
        '
        Me.ListBox定義リスト.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ListBox定義リスト.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.ListBox定義リスト, "ListBox定義リスト")
        Me.ListBox定義リスト.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListBox定義リスト.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ListBox定義リスト.FormattingEnabled = True
        Me.ListBox定義リスト.Name = "ListBox定義リスト"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem削除, Me.ToolStripMenuItem_コピー, Me.ToolStripMenuItem貼付け})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ToolStripMenuItem削除
        '
        Me.ToolStripMenuItem削除.Name = "ToolStripMenuItem削除"
        resources.ApplyResources(Me.ToolStripMenuItem削除, "ToolStripMenuItem削除")
        '
        'ToolStripMenuItem_コピー
        '
        Me.ToolStripMenuItem_コピー.Name = "ToolStripMenuItem_コピー"
        resources.ApplyResources(Me.ToolStripMenuItem_コピー, "ToolStripMenuItem_コピー")
        '
        'ToolStripMenuItem貼付け
        '
        Me.ToolStripMenuItem貼付け.Name = "ToolStripMenuItem貼付け"
        resources.ApplyResources(Me.ToolStripMenuItem貼付け, "ToolStripMenuItem貼付け")
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.FloralWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.ListBox定義リスト)
        Me.Panel1.Name = "Panel1"
        '
        'Button貼付
        '
        resources.ApplyResources(Me.Button貼付, "Button貼付")
        Me.Button貼付.BackColor = System.Drawing.Color.Gainsboro
        Me.Button貼付.ForeColor = System.Drawing.Color.DarkGray
        Me.Button貼付.Name = "Button貼付"
        Me.Button貼付.UseVisualStyleBackColor = False
        '
        'Button_複写
        '
        resources.ApplyResources(Me.Button_複写, "Button_複写")
        Me.Button_複写.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_複写.ForeColor = System.Drawing.Color.Black
        Me.Button_複写.Name = "Button_複写"
        Me.Button_複写.UseVisualStyleBackColor = False
        '
        'Button削除
        '
        resources.ApplyResources(Me.Button削除, "Button削除")
        Me.Button削除.BackColor = System.Drawing.Color.Gainsboro
        Me.Button削除.ForeColor = System.Drawing.Color.Black
        Me.Button削除.Name = "Button削除"
        Me.Button削除.TabStop = False
        Me.Button削除.UseVisualStyleBackColor = False
        '
        'Label設定名
        '
        resources.ApplyResources(Me.Label設定名, "Label設定名")
        Me.Label設定名.ForeColor = System.Drawing.Color.Fuchsia
        Me.Label設定名.Name = "Label設定名"
        '
        'Label対象ソフト
        '
        resources.ApplyResources(Me.Label対象ソフト, "Label対象ソフト")
        Me.Label対象ソフト.ForeColor = System.Drawing.Color.Maroon
        Me.Label対象ソフト.Name = "Label対象ソフト"
        '
        'TextBoxポップ表示
        '
        resources.ApplyResources(Me.TextBoxポップ表示, "TextBoxポップ表示")
        Me.TextBoxポップ表示.Name = "TextBoxポップ表示"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Teal
        Me.Label2.Name = "Label2"
        '
        'ComboBox機能種別
        '
        Me.ComboBox機能種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBox機能種別, "ComboBox機能種別")
        Me.ComboBox機能種別.FormattingEnabled = True
        Me.ComboBox機能種別.Name = "ComboBox機能種別"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Name = "Label1"
        '
        'CheckBox_Alt
        '
        resources.ApplyResources(Me.CheckBox_Alt, "CheckBox_Alt")
        Me.CheckBox_Alt.Name = "CheckBox_Alt"
        Me.CheckBox_Alt.UseVisualStyleBackColor = True
        '
        'CheckBox_Ctrl
        '
        resources.ApplyResources(Me.CheckBox_Ctrl, "CheckBox_Ctrl")
        Me.CheckBox_Ctrl.Name = "CheckBox_Ctrl"
        Me.CheckBox_Ctrl.UseVisualStyleBackColor = True
        '
        'ComboBoxボタン
        '
        Me.ComboBoxボタン.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxボタン.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxボタン, "ComboBoxボタン")
        Me.ComboBoxボタン.Name = "ComboBoxボタン"
        '
        'CheckBox_Shift
        '
        resources.ApplyResources(Me.CheckBox_Shift, "CheckBox_Shift")
        Me.CheckBox_Shift.Name = "CheckBox_Shift"
        Me.CheckBox_Shift.UseVisualStyleBackColor = True
        '
        'Button設定登録
        '
        resources.ApplyResources(Me.Button設定登録, "Button設定登録")
        Me.Button設定登録.BackColor = System.Drawing.Color.Gainsboro
        Me.Button設定登録.ForeColor = System.Drawing.Color.Black
        Me.Button設定登録.Name = "Button設定登録"
        Me.Button設定登録.UseVisualStyleBackColor = False
        '
        'TextBox機能設定
        '
        resources.ApplyResources(Me.TextBox機能設定, "TextBox機能設定")
        Me.TextBox機能設定.BackColor = System.Drawing.Color.White
        Me.TextBox機能設定.ForeColor = System.Drawing.Color.Black
        Me.TextBox機能設定.Name = "TextBox機能設定"
        '
        'PictureBox_Help
        '
        resources.ApplyResources(Me.PictureBox_Help, "PictureBox_Help")
        Me.PictureBox_Help.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox_Help.Image = My.Resources.Resources.help
        Me.PictureBox_Help.Name = "PictureBox_Help"
        Me.PictureBox_Help.TabStop = False
        '
        'PictureBox種別記号
        '
        resources.ApplyResources(Me.PictureBox種別記号, "PictureBox種別記号")
        Me.PictureBox種別記号.Name = "PictureBox種別記号"
        Me.PictureBox種別記号.TabStop = False
        '
        'Buttonリンク変更
        '
        Me.Buttonリンク変更.BackColor = System.Drawing.Color.Gainsboro
        Me.Buttonリンク変更.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Buttonリンク変更, "Buttonリンク変更")
        Me.Buttonリンク変更.Name = "Buttonリンク変更"
        Me.Buttonリンク変更.UseVisualStyleBackColor = False
        '
        'Button機能編集
        '
        Me.Button機能編集.BackColor = System.Drawing.Color.Gainsboro
        Me.Button機能編集.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Button機能編集, "Button機能編集")
        Me.Button機能編集.Name = "Button機能編集"
        Me.Button機能編集.UseVisualStyleBackColor = False
        '
        'Button_Msg
        '
        Me.Button_Msg.BackColor = System.Drawing.Color.Ivory
        Me.Button_Msg.FlatAppearance.BorderSize = 0
        Me.Button_Msg.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Aqua
        resources.ApplyResources(Me.Button_Msg, "Button_Msg")
        Me.Button_Msg.ForeColor = System.Drawing.Color.Red
        Me.Button_Msg.Name = "Button_Msg"
        Me.Button_Msg.UseVisualStyleBackColor = False
        '
        'ComboBoxジェスチャー
        '
        Me.ComboBoxジェスチャー.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxジェスチャー.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxジェスチャー, "ComboBoxジェスチャー")
        Me.ComboBoxジェスチャー.Name = "ComboBoxジェスチャー"
        '
        'PictureBox_Help機能
        '
        resources.ApplyResources(Me.PictureBox_Help機能, "PictureBox_Help機能")
        Me.PictureBox_Help機能.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox_Help機能.Image = My.Resources.Resources.help
        Me.PictureBox_Help機能.Name = "PictureBox_Help機能"
        Me.PictureBox_Help機能.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Name = "Label5"
        '
        'Button設定リスト
        '
        resources.ApplyResources(Me.Button設定リスト, "Button設定リスト")
        Me.Button設定リスト.Name = "Button設定リスト"
        Me.Button設定リスト.UseVisualStyleBackColor = True
        '
        'Buttonクリア
        '
        resources.ApplyResources(Me.Buttonクリア, "Buttonクリア")
        Me.Buttonクリア.BackColor = System.Drawing.Color.Gainsboro
        Me.Buttonクリア.ForeColor = System.Drawing.Color.Black
        Me.Buttonクリア.Name = "Buttonクリア"
        Me.Buttonクリア.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.LightCyan
        Me.Panel2.Controls.Add(Me.PictureBox種別記号)
        Me.Panel2.Controls.Add(Me.Buttonリンク変更)
        Me.Panel2.Controls.Add(Me.ComboBox機能種別)
        Me.Panel2.Controls.Add(Me.PictureBox_Help機能)
        Me.Panel2.Controls.Add(Me.TextBoxポップ表示)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Button機能編集)
        Me.Panel2.ForeColor = System.Drawing.Color.Green
        Me.Panel2.Name = "Panel2"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form設定マウス
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Ivory
        Me.Controls.Add(Me.Button_Msg)
        Me.Controls.Add(Me.Buttonクリア)
        Me.Controls.Add(Me.Button_複写)
        Me.Controls.Add(Me.PictureBox_Help)
        Me.Controls.Add(Me.Button削除)
        Me.Controls.Add(Me.Button貼付)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button設定リスト)
        Me.Controls.Add(Me.TextBox機能設定)
        Me.Controls.Add(Me.Label対象ソフト)
        Me.Controls.Add(Me.Label設定名)
        Me.Controls.Add(Me.ComboBoxボタン)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBoxジェスチャー)
        Me.Controls.Add(Me.CheckBox_Ctrl)
        Me.Controls.Add(Me.CheckBox_Alt)
        Me.Controls.Add(Me.CheckBox_Shift)
        Me.Controls.Add(Me.Button設定登録)
        Me.Controls.Add(Me.Panel2)
        Me.MinimizeBox = False
        Me.Name = "Form設定マウス"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox種別記号, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Help機能, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox定義リスト As System.Windows.Forms.ListBox
    Friend WithEvents Button削除 As System.Windows.Forms.Button
    Friend WithEvents Button設定登録 As System.Windows.Forms.Button
    Friend WithEvents Label設定名 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxボタン As System.Windows.Forms.ComboBox
    Friend WithEvents Label対象ソフト As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Shift As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Alt As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Ctrl As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox機能種別 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxポップ表示 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox機能設定 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox_Help機能 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxジェスチャー As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem削除 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_コピー As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem貼付け As ToolStripMenuItem
    Friend WithEvents Button貼付 As Button
    Friend WithEvents Button_複写 As Button
    Friend WithEvents Button_Msg As Button
    Friend WithEvents Button設定リスト As Button
    Friend WithEvents Button機能編集 As Button
    Friend WithEvents Buttonリンク変更 As Button
    Friend WithEvents PictureBox種別記号 As PictureBox
    Friend WithEvents PictureBox_Help As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Buttonクリア As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
End Class
