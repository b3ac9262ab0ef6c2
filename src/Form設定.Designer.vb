<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form設定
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form設定))
        Me.Button共通設定 = New System.Windows.Forms.Button()
        Me.Button個別設定 = New System.Windows.Forms.Button()
        Me.PictureBox_Help = New System.Windows.Forms.PictureBox()
        Me.Button終了 = New System.Windows.Forms.Button()
        Me.Button基本設定 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox_アプリクラス別 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox_タイトル別 = New System.Windows.Forms.TextBox()
        Me.TextBox_アプリ別 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button共通設定
        '
        resources.ApplyResources(Me.Button共通設定, "Button共通設定")
        Me.Button共通設定.BackColor = System.Drawing.Color.Gainsboro
        Me.Button共通設定.ForeColor = System.Drawing.Color.Black
        Me.Button共通設定.Name = "Button共通設定"
        Me.Button共通設定.UseVisualStyleBackColor = False
        '
        'Button個別設定
        '
        resources.ApplyResources(Me.Button個別設定, "Button個別設定")
        Me.Button個別設定.BackColor = System.Drawing.Color.Gainsboro
        Me.Button個別設定.ForeColor = System.Drawing.Color.Black
        Me.Button個別設定.Name = "Button個別設定"
        Me.Button個別設定.UseVisualStyleBackColor = False
        '
        'PictureBox_Help
        '
        resources.ApplyResources(Me.PictureBox_Help, "PictureBox_Help")
        Me.PictureBox_Help.Cursor = System.Windows.Forms.Cursors.Help
        Me.PictureBox_Help.Name = "PictureBox_Help"
        Me.PictureBox_Help.TabStop = False
        '
        'Button終了
        '
        Me.Button終了.BackColor = System.Drawing.Color.Gainsboro
        Me.Button終了.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Button終了, "Button終了")
        Me.Button終了.Name = "Button終了"
        Me.Button終了.UseVisualStyleBackColor = False
        '
        'Button基本設定
        '
        Me.Button基本設定.BackColor = System.Drawing.Color.Gainsboro
        Me.Button基本設定.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Button基本設定, "Button基本設定")
        Me.Button基本設定.Name = "Button基本設定"
        Me.Button基本設定.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Azure
        Me.Panel2.Controls.Add(Me.TextBox_アプリクラス別)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TextBox_タイトル別)
        Me.Panel2.Controls.Add(Me.TextBox_アプリ別)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button個別設定)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'TextBox_アプリクラス別
        '
        resources.ApplyResources(Me.TextBox_アプリクラス別, "TextBox_アプリクラス別")
        Me.TextBox_アプリクラス別.BackColor = System.Drawing.Color.Azure
        Me.TextBox_アプリクラス別.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_アプリクラス別.ForeColor = System.Drawing.Color.Teal
        Me.TextBox_アプリクラス別.Name = "TextBox_アプリクラス別"
        Me.TextBox_アプリクラス別.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label3.Name = "Label3"
        '
        'TextBox_タイトル別
        '
        resources.ApplyResources(Me.TextBox_タイトル別, "TextBox_タイトル別")
        Me.TextBox_タイトル別.BackColor = System.Drawing.Color.Azure
        Me.TextBox_タイトル別.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_タイトル別.ForeColor = System.Drawing.Color.Teal
        Me.TextBox_タイトル別.Name = "TextBox_タイトル別"
        Me.TextBox_タイトル別.ReadOnly = True
        '
        'TextBox_アプリ別
        '
        resources.ApplyResources(Me.TextBox_アプリ別, "TextBox_アプリ別")
        Me.TextBox_アプリ別.BackColor = System.Drawing.Color.Azure
        Me.TextBox_アプリ別.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox_アプリ別.Name = "TextBox_アプリ別"
        Me.TextBox_アプリ別.ReadOnly = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Name = "Label1"
        '
        'Form設定
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Controls.Add(Me.Button終了)
        Me.Controls.Add(Me.Button基本設定)
        Me.Controls.Add(Me.Button共通設定)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox_Help)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form設定"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.PictureBox_Help, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button共通設定 As Button
    Friend WithEvents Button個別設定 As Button
    Friend WithEvents Button終了 As Button
    Friend WithEvents Button基本設定 As Button
    Friend WithEvents PictureBox_Help As PictureBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents TextBox_タイトル別 As TextBox
    Friend WithEvents TextBox_アプリクラス別 As TextBox
    Friend WithEvents TextBox_アプリ別 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
End Class
