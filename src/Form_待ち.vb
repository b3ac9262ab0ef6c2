''' <summary>
''' Countdown dialog shown at the cursor: Load blocks for the fractional part of 指定秒, then each
''' Timer1 tick counts 残り秒 down and closes at zero, while Stop closes it early.
''' </summary>
Public Class Form_待ち
    Public 指定秒 As Double
    Public 残り秒 As Integer


    Private Sub Form待ち_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Location = Cursor.Position
        残り秒 = CInt(Int(指定秒))
        ' E.g. 指定秒 2.3 gives 残り秒 2 and a 300 ms sleep.
        Dim ms秒 As Double = (指定秒 - 残り秒) * 1000
        System.Threading.Thread.Sleep(CInt(ms秒))
        ' Under one second the wait is already over.
        If 残り秒 > 0 Then Timer1.Start() Else Close()
    End Sub

    Private Sub Form待ち_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Timer1.Stop()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        残り秒 -= 1
        If 残り秒 <= 0 Then Close()
        Label_秒.Text = "残り " & 残り秒 & "秒"
    End Sub

    Private Sub Button_Stop_Click(sender As Object, e As EventArgs) Handles Button_Stop.Click
        Close()
    End Sub
End Class
