<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_待ち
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
        Me.Button_Stop = New System.Windows.Forms.Button()
        Me.Label_秒 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Button_Stop
        '
        Me.Button_Stop.Location = New System.Drawing.Point(32, 64)
        Me.Button_Stop.Name = "Button_Stop"
        Me.Button_Stop.Size = New System.Drawing.Size(160, 48)
        Me.Button_Stop.TabIndex = 0
        Me.Button_Stop.Text = "Stop"
        Me.Button_Stop.UseVisualStyleBackColor = True
        '
        'Label_秒
        '
        Me.Label_秒.AutoSize = True
        Me.Label_秒.Location = New System.Drawing.Point(48, 16)
        Me.Label_秒.Name = "Label_秒"
        Me.Label_秒.Size = New System.Drawing.Size(39, 36)
        Me.Label_秒.TabIndex = 1
        Me.Label_秒.Text = "秒"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Form待ち
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(232, 134)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label_秒)
        Me.Controls.Add(Me.Button_Stop)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "Form待ち"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "待ち時間"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button_Stop As Button
    Friend WithEvents Label_秒 As Label
    Friend WithEvents Timer1 As Timer
End Class
