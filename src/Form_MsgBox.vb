''' <summary>
''' A custom message box that shows or relabels its OK and Cancel buttons according to a
''' MessageBoxButtons value. It sets the title and message, then grows the form to fit the text. On
''' load it is placed at the mouse position relative to the OK button. Button text darkens while
''' hovered and returns to gray when the mouse leaves.
''' </summary>
Public Class Form_MsgBox
    Sub New(ByVal msg As String, ByVal title As String, ByVal mbb As MessageBoxButtons)
        ' コードが必要なコンストラクターです。
        InitializeComponent()
        Select Case mbb
            Case MessageBoxButtons.OKCancel
                '変更なし
            Case MessageBoxButtons.OK
                ButtonCancel.Visible = False
                ' Centres OK once Cancel is hidden: with Width 300 and button width 80 the X
                ' becomes 150 - 40 = 110.
                ButtonOK.Location = New Size(Width * 0.5 - ButtonOK.Width * 0.5, ButtonOK.Location.Y)
            ' YesNo only relabels the same two buttons, so results still come from OK and Cancel;
            ' values with no matching case, such as YesNoCancel, keep the OK/Cancel layout.
            Case MessageBoxButtons.YesNo
                ButtonOK.Text = "Yes"
                ButtonCancel.Text = "No"
        End Select
        Me.Text = title
        TextboxMsg.Text = msg

        Width計算(msg)

    End Sub

    Private Sub FormMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Module1.Formをマウス位置に配置(Me, ButtonOK)
    End Sub

    Private Sub Width計算(txt As String)
        '高さ、幅計算
        Dim txt行別 As String() = Split(txt, vbCrLf)
        Dim fnt As Font = TextboxMsg.Font
        Dim 最大幅, Height合計 As Integer
        For Each 処理対象行 In txt行別
            ' The appended full-width space adds slack to each line's width, and an empty line
            ' still counts one line height; lines are split only on CR+LF.
            Dim tsize As Size = TextRenderer.MeasureText(処理対象行 & "　", fnt)
            Height合計 += tsize.Height

            最大幅 = Math.Max(最大幅, tsize.Width)
        Next
        ' Adds a 16 px margin; a negative result shrinks the form when the text needs less height
        ' than the box.
        Dim h計 As Integer = Height合計 + 16 - TextboxMsg.Height
        Dim w計 As Integer = 最大幅 - TextboxMsg.Width
        ' The width only grows. Both buttons shift by half the added width so they stay centred:
        ' w計 = 60 moves each by 30.
        If w計 > 0 Then
            Me.Width += w計
            Dim size幅_2分の1 As New Size(w計 * 0.5, 0)
            ButtonCancel.Location += size幅_2分の1
            ButtonOK.Location += size幅_2分の1
        End If
        Me.Height += h計
    End Sub

    Private Sub ButtonCancel_MouseEnter(sender As Object, e As EventArgs) Handles ButtonCancel.MouseEnter
        ButtonCancel.ForeColor = Color.Black
    End Sub
    Private Sub ButtonCancel_MouseLeave(sender As Object, e As EventArgs) Handles ButtonCancel.MouseLeave
        ButtonCancel.ForeColor = Color.Gray
    End Sub
    Private Sub ButtonOK_MouseEnter(sender As Object, e As EventArgs) Handles ButtonOK.MouseEnter
        ButtonOK.ForeColor = Color.Black
    End Sub
    Private Sub ButtonOK_MouseLeave(sender As Object, e As EventArgs) Handles ButtonOK.MouseLeave
        ButtonOK.ForeColor = Color.Gray
    End Sub

End Class
