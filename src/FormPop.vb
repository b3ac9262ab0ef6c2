''' <summary>
''' Drag-direction popup: 表示する records the cursor position, sizes itself to the text for direction
''' 0, optionally shows FmDrg with an arrow label for each direction that has an entry, and starts
''' Timer1. Each tick re-centres the form on the cursor. While FmDrg is open, each tick also
''' classifies the offset from the start into directions 0 to 8 and refreshes the label, icon and
''' shared PBK_ values when the direction changes. A key or mouse release calls 消す, which restores
''' the cursor, hides everything and runs the chosen function. 判定範囲設定 must run first, since 半幅 stays
''' 0 until then.
''' </summary>
Public Class FormPop

#Disable Warning CA2213 ' disposable フィールドは破棄可能です。'Dispose' メソッドで破棄されていることを確認してください。またはそれが 'Dispose' から呼び出されるヘルパー メソッドに存在することを確認してください。
#Disable Warning IDE0044 ' 読み取り専用修飾子を追加します
    Private 初めのマウス位置 As Point
#Enable Warning IDE0044 ' 読み取り専用修飾子を追加します
#Enable Warning CA2213 ' disposable フィールドは破棄可能です。'Dispose' メソッドで破棄されていることを確認してください。またはそれが 'Dispose' から呼び出されるヘルパー メソッドに存在することを確認してください。
    Private 判定範囲 As Rectangle
    Private 半幅 As Integer
    Private Nsave As Integer = 0

    Private FmDrgIsOpen As Boolean = False

    ''' <summary>
    ''' Masking with &amp;HFFF0 drops the low four bits of WParam before the comparison, so every
    ''' variant of that command code is caught; returning without MyBase.WndProc discards the
    ''' message entirely.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If (m.Msg = &H112) AndAlso ((m.WParam.ToInt64 And &HFFF0) = &HF030) Then
            'CaptionBarの「サイズ変更」が押されない様にしている
            Return
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub FormPop_Load(sender As Object, e As EventArgs) Handles Me.Load
        判定範囲設定()
    End Sub

    Public Sub 判定範囲設定()
        ' The setting is raised to at least 10 before scaling; e.g. DragWidth 20 at a multiplier
        ' of 1.5 gives s = 30 and 半幅 = 15, and because CInt rounds halves to even, s = 25 gives 半幅
        ' = 12.
        Dim s As Integer = CInt(Math.Max(My.Settings.DragWidth, 10) * Module1.解像度倍数取得(Me))
        判定範囲.Size = New Size(s, s)
        半幅 = CInt(s * 0.5)
    End Sub

    Private Sub FormPop_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Location = 初めのマウス位置 - Get中心size()
    End Sub

    Public Sub 表示する()
        ' 半幅 is 0 until 判定範囲設定 has run, and showing before that would make 移動方向判定 divide by zero.
        If 半幅 = 0 Then Exit Sub
        Pop起動中 = True
        LabelSet(0)

        Dim labelSize As Size = TextRenderer.MeasureText(PBK_表示, Label1.Font)
        Width = labelSize.Height + labelSize.Width + 2 + SystemInformation.BorderSize.Width * 2
        Height = labelSize.Height + 2 + SystemInformation.BorderSize.Height * 2

        ' Resetting to direction 0 makes the first tick that leaves the centre zone register as a
        ' change.
        Nsave = 0

        初めのマウス位置 = Cursor.Position
        判定範囲.Location = 初めのマウス位置 - New Size(半幅, 半幅)

        If 表示する矢印設定がある() Then OpenFmDrg()

        強制的にフォーカスを奪う(Me)

        Location = 初めのマウス位置 - Get中心size()
        Opacity = 1
        Visible = True
        Timer1.Start()

    End Sub

    Private Sub OpenFmDrg()
        FmDrgIsOpen = True
        表示する矢印の表示設定()
        With FmDrg
            .Location = 判定範囲.Location
            .Opacity = 0.5
            .Visible = True
        End With
    End Sub

    Private Function 表示する矢印設定がある() As Boolean
        Dim result As Boolean = False
        For n As Integer = 1 To 8
            If PBK_アプリ別機能.Exist(PBK_opt, PBK_bot, n) = True Then result = True
        Next
        Return result
    End Function

    Private Sub 表示する矢印の表示設定()
        For n As Integer = 1 To 8
            Dim ex As Boolean = PBK_アプリ別機能.Exist(PBK_opt, PBK_bot, n)
            FmDrg.Controls("label" & n).Visible = ex
        Next
    End Sub

    Private Function Get中心size() As Size
        Return New Size(CInt(Width * 0.5), CInt(Height * 0.5))
    End Function

    Public Sub 消す()
        Cursor.Position = 初めのマウス位置
        TimerStop()
        If FmDrgIsOpen Then
            FmDrg.Visible = False
            FmDrgIsOpen = False
        End If
        ' GetPBK表示機能 sets PBK_機能記号 to "N" for a direction with no entry, so this also runs for an
        ' unassigned final direction; without FmDrg the direction stays 0.
        If PBK_機能記号 <> "" Then マウス設定からの実行()
        'ドラッグ動作を行ったときにテキストが選択された状態になってしまう事があった為、
        'マウスが移動しないようタイマーを制御することで対処
        Visible = False
        Pop起動中 = False
    End Sub

    Private Sub LabelSet(n As Integer)
        GetPBK表示機能(n)
        Label1.Text = PBK_表示
        PictureBox1.Image = 機能Iamge(PBK_機能記号)
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim p As Point = Cursor.Position
        Location = p - Get中心size()

        If FmDrgIsOpen Then
            Dim n As Integer = 移動方向判定(p)
            If n <> Nsave Then
                If n <> 0 Then
                    FmDrg.Opacity = 1
                Else
                    FmDrg.Opacity = 0.5
                End If
                Nsave = n
                LabelSet(n)
            End If
        End If
    End Sub

    Private Sub 色設定(n As Integer)
        Dim C As Color = Color.Blue
        Dim C2 As Color = Color.Beige
        Select Case n
            Case 1 To 4
                C = Color.Black
                C2 = Color.White
            Case 5 To 8
                C = Color.Red
                C2 = Color.White
        End Select
        Label1.ForeColor = C
        Label1.BackColor = C2
    End Sub

    Private Sub GetPBK表示機能(drg As Integer)
        色設定(drg)
        ' A direction with no entry clears the display and marks the function as "N"; an entry
        ' with an empty 表示 falls back to its 機能文字列.
        If PBK_アプリ別機能.Exist(PBK_opt, PBK_bot, drg) = False Then
            PBK_機能記号 = "N"
            PBK_機能文字列 = ""
            PBK_表示 = ""
        Else
            Dim S As S表示と機能 = PBK_アプリ別機能.GetD(PBK_opt, PBK_bot, drg)
            PBK_機能記号 = S.機能記号
            PBK_機能文字列 = S.機能文字列
            PBK_表示 = S.表示
            If PBK_表示 = "" Then PBK_表示 = PBK_機能文字列
        End If
    End Sub

    Private Function 移動方向判定(p As Point) As Integer
        ' Integer division truncates toward zero, so offsets strictly inside ±半幅 give 0; e.g. with
        ' 半幅 15, a move of (+20, -14) gives dX 1, dY 0 and so direction 2, while (-20, -40) clamps
        ' to (-1, -1) and gives 8.
        Dim dX As Integer = (p.X - 初めのマウス位置.X) \ 半幅
        Dim dY As Integer = (p.Y - 初めのマウス位置.Y) \ 半幅
        dX = Math.Max(-1, dX) : dX = Math.Min(1, dX)
        dY = Math.Max(-1, dY) : dY = Math.Min(1, dY)
        Dim n As Integer = 0
        ' Screen Y grows downward, so 1 to 4 are up, right, down and left, and 5 to 8 are the
        ' diagonals going clockwise from up-right.
        Select Case dY
            Case -1
                Select Case dX
                    Case -1 : n = 8
                    Case 0 : n = 1
                    Case 1 : n = 5
                End Select
            Case 0
                Select Case dX
                    Case -1 : n = 4
                    Case 0 : n = 0
                    Case 1 : n = 2
                End Select
            Case 1
                Select Case dX
                    Case -1 : n = 7
                    Case 0 : n = 3
                    Case 1 : n = 6
                End Select
        End Select
        Return n
    End Function
    Public Sub TimerStop()
        Timer1.Stop()
    End Sub

    Private Sub FormPop_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        消す()
    End Sub

    Private Sub FormPop_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        消す()
    End Sub

    Private Sub Label1_MouseDown(sender As Object, e As MouseEventArgs) Handles Label1.MouseDown

    End Sub

    Private Sub Label1_MouseUp(sender As Object, e As MouseEventArgs) Handles Label1.MouseUp
        消す()
    End Sub

End Class
