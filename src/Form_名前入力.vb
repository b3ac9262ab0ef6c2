''' <summary>
''' A form whose text-change handler is empty, so typing into the box triggers nothing extra.
''' </summary>
Public Class Form_名前入力

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
