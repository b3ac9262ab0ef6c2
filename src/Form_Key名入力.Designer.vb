<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Key名入力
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Key名入力))
        Me.CheckBox_Shift = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Alt = New System.Windows.Forms.CheckBox()
        Me.CheckBox_Ctrl = New System.Windows.Forms.CheckBox()
        Me.ComboBox_MouseKeys = New System.Windows.Forms.ComboBox()
        Me.Labelマウスボタン = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_AllKeys = New System.Windows.Forms.ComboBox()
        Me.Button_Key名 = New System.Windows.Forms.Button()
        Me.LabelKey名 = New System.Windows.Forms.Label()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CheckBox_Shift
        '
        resources.ApplyResources(Me.CheckBox_Shift, "CheckBox_Shift")
        Me.CheckBox_Shift.Name = "CheckBox_Shift"
        Me.CheckBox_Shift.TabStop = False
        Me.CheckBox_Shift.UseVisualStyleBackColor = True
        '
        'CheckBox_Alt
        '
        resources.ApplyResources(Me.CheckBox_Alt, "CheckBox_Alt")
        Me.CheckBox_Alt.Name = "CheckBox_Alt"
        Me.CheckBox_Alt.TabStop = False
        Me.CheckBox_Alt.UseVisualStyleBackColor = True
        '
        'CheckBox_Ctrl
        '
        resources.ApplyResources(Me.CheckBox_Ctrl, "CheckBox_Ctrl")
        Me.CheckBox_Ctrl.Name = "CheckBox_Ctrl"
        Me.CheckBox_Ctrl.TabStop = False
        Me.CheckBox_Ctrl.UseVisualStyleBackColor = True
        '
        'ComboBox_MouseKeys
        '
        Me.ComboBox_MouseKeys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_MouseKeys.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox_MouseKeys, "ComboBox_MouseKeys")
        Me.ComboBox_MouseKeys.Name = "ComboBox_MouseKeys"
        Me.ComboBox_MouseKeys.TabStop = False
        '
        'Labelマウスボタン
        '
        resources.ApplyResources(Me.Labelマウスボタン, "Labelマウスボタン")
        Me.Labelマウスボタン.ForeColor = System.Drawing.Color.Teal
        Me.Labelマウスボタン.Name = "Labelマウスボタン"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Teal
        Me.Label1.Name = "Label1"
        '
        'ComboBox_AllKeys
        '
        Me.ComboBox_AllKeys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_AllKeys.FormattingEnabled = True
        Me.ComboBox_AllKeys.Items.AddRange(New Object() {resources.GetString("ComboBox_AllKeys.Items"), resources.GetString("ComboBox_AllKeys.Items1"), resources.GetString("ComboBox_AllKeys.Items2"), resources.GetString("ComboBox_AllKeys.Items3"), resources.GetString("ComboBox_AllKeys.Items4"), resources.GetString("ComboBox_AllKeys.Items5"), resources.GetString("ComboBox_AllKeys.Items6"), resources.GetString("ComboBox_AllKeys.Items7"), resources.GetString("ComboBox_AllKeys.Items8")})
        resources.ApplyResources(Me.ComboBox_AllKeys, "ComboBox_AllKeys")
        Me.ComboBox_AllKeys.Name = "ComboBox_AllKeys"
        Me.ComboBox_AllKeys.TabStop = False
        '
        'Button_Key名
        '
        Me.Button_Key名.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.Button_Key名, "Button_Key名")
        Me.Button_Key名.Name = "Button_Key名"
        Me.Button_Key名.UseVisualStyleBackColor = True
        '
        'LabelKey名
        '
        resources.ApplyResources(Me.LabelKey名, "LabelKey名")
        Me.LabelKey名.ForeColor = System.Drawing.Color.Red
        Me.LabelKey名.Name = "LabelKey名"
        '
        'Button_Close
        '
        resources.ApplyResources(Me.Button_Close, "Button_Close")
        Me.Button_Close.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_Close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Red
        Me.Button_Close.ForeColor = System.Drawing.Color.White
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.UseVisualStyleBackColor = False
        '
        'Form_Key名入力
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.LabelKey名)
        Me.Controls.Add(Me.Button_Key名)
        Me.Controls.Add(Me.ComboBox_AllKeys)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Labelマウスボタン)
        Me.Controls.Add(Me.ComboBox_MouseKeys)
        Me.Controls.Add(Me.CheckBox_Ctrl)
        Me.Controls.Add(Me.CheckBox_Alt)
        Me.Controls.Add(Me.CheckBox_Shift)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form_Key名入力"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBox_Shift As CheckBox
    Friend WithEvents CheckBox_Alt As CheckBox
    Friend WithEvents CheckBox_Ctrl As CheckBox
    Friend WithEvents ComboBox_MouseKeys As ComboBox
    Friend WithEvents Labelマウスボタン As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox_AllKeys As ComboBox
    Friend WithEvents Button_Key名 As Button
    Friend WithEvents LabelKey名 As Label
    Friend WithEvents Button_Close As Button
End Class
