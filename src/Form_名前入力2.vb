''' <summary>
''' A dialog that collects a name and an optional single-letter key. On load it fills the key combo
''' box and positions itself in relation to the middle of the name box. Pressing Enter in the name
''' box moves focus and the mouse cursor to OK. When the form closes, the cleaned-up name is left in
''' 名前 for the caller to read.
''' </summary>
Public Class Form_名前入力2
    Public 名前 As String
    Public Key名

    Private Sub Form名前入力2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        アクセスキーリストセット(ComboBox_キー)

        ' This is the vertical middle of the name box in client coordinates, for example Top 20
        ' and Height 24 give 32.
        Dim Center As Integer = TextBox名前.Top + TextBox名前.Height * 0.5
        ' The client point is converted to screen coordinates, and the form's Location is
        ' subtracted. This gives the point's offset from the form's outer top-left corner, which
        ' is what the placement helper receives.
        Dim p As Drawing.Point = PointToScreen(New Drawing.Point(-14, Center)) - Location
        Formをマウス位置に配置(Me, p)
    End Sub

    Private Sub FormNameInput_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        名前 = 禁止文字を全角化(TextBox名前.Text).Trim()
    End Sub

    Private Sub TextBox名前_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox名前.KeyDown
        If e.KeyData = Keys.Enter Then
            ButtonOK.Select()
            マウスカーソル位置指定(ButtonOK)
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox名前_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox名前.KeyPress
        ' Setting Handled in KeyDown does not stop the matching KeyPress, so the Return character
        ' is swallowed here as well.
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub


    Private Sub ComboBox_キー_MouseDown(sender As Object, e As MouseEventArgs) Handles ComboBox_キー.MouseDown
        When_キー_MouseDown(ComboBox_キー, e)
    End Sub

    Private Sub ComboBox_キー_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_キー.SelectedIndexChanged

    End Sub

    Private Sub ComboBox_キー_KeyUp(sender As Object, e As KeyEventArgs) Handles ComboBox_キー.KeyUp
        Dim KeyName As String = e.KeyCode.ToString()

        ' KeyCode names are single letters only for A to Z, and digits give names like "D5", so
        ' any other key clears the box.
        If Len(KeyName) = 1 AndAlso "A" <= KeyName AndAlso KeyName <= "Z" Then
            ComboBox_キー.Text = KeyName
        Else
            ComboBox_キー.Text = ""
        End If
        マウスカーソル位置指定(ButtonOK)
    End Sub
End Class
