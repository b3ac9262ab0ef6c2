' A square drag indicator whose eight labels sit on a 3×3 grid around its edges, sized from the
' DragWidth setting and scaled for resolution. 強調 turns a label red by index. The form loads fully
' transparent. Any mouse-button or key event on it calls FmPop.消す when Pop起動中 is set.
Imports Mouset.Moduleマウスイベント
Public Class Formドラッグ表現
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Private 解像度倍数 As Double
    Private Sub Formドラッグ表現_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        解像度倍数 = Module1.解像度倍数取得(Me)
        外見形成()
        Me.Opacity = 0
    End Sub
    Public Sub 外見形成()

        Dim width整数 As Integer = My.Settings.DragWidth * 解像度倍数
        Me.Width = width整数
        Me.Height = width整数
        Dim Labelサイズ As SizeF = TextRenderer.MeasureText("▶", Me.Font)
        ' Grid step, for example width 60 with a label width of 20 gives 20, so labels sit at 0,
        ' 20 or 40.
        Dim width_2分の1 As Integer = (width整数 - Labelサイズ.Width) * 0.5
        ' Index 0 is skipped. Labels 1–4 land on edge midpoints (top, right, bottom, left) and 5–8
        ' on corners.
        Dim X起点() As Integer = {0, 1, 2, 1, 0, 2, 2, 0, 0}
        Dim Y起点() As Integer = {0, 0, 1, 2, 1, 0, 2, 2, 0}
        For n As Integer = 1 To 8
            Dim ラベル As Label = Me.Controls("label" & n)
            ラベル.Left = X起点(n) * width_2分の1
            ラベル.Top = Y起点(n) * width_2分の1

        Next
    End Sub
    Public Sub 強調(n As Integer, 強調 As Boolean)
        Dim ラベル As Label = Me.Controls("label" & n)
        If 強調 Then
            ラベル.ForeColor = Color.Red
        Else
            ラベル.ForeColor = If(n <= 4, Color.Blue, Color.FromArgb(128, 128, 255))
        End If
    End Sub

    Private Sub Formドラッグ表現_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        消す()
    End Sub

    Private Sub Formドラッグ表現_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        消す()
    End Sub

    Private Sub Formドラッグ表現_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        消す()
    End Sub

    Private Sub Formドラッグ表現_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        消す()
    End Sub
    Private Sub 消す()
        If Pop起動中 Then FmPop.消す()
    End Sub
End Class
