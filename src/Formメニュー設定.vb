Imports System.Text

'メニュー定義(Base\<name>.M.utf8)の編集
Public Class Formメニュー設定
    Public 定義名filePath As String
    Public 初期選択ix As Integer = -1

    ' Rows in file order; the ListBox holds one item per row at the same index.
    Private 項目List As New List(Of Menu項目)
    Private 選択機能記号 As String

    Private Sub Formメニュー設定_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' 機能種別listup must fill the combo before a row or the default kind selects an index.
        機能種別listup()
        アクセスキーリストセット(ComboBoxキー)
        Label定義名.Text = Getメニュー指示名(定義名filePath)

        ReadMenuData()
        ' The callers place it beside their own window, which may push it off the screen.
        Formを画面内に収める(Me)
        ComboBox機能種別.SelectedIndex = 記号toIx(機能記号_キーコード送信)
        ' The file may have changed since the caller counted its rows, so an index past the end
        ' selects nothing.
        If 初期選択ix < 項目List.Count Then
            リスト表示(初期選択ix)
        Else
            リスト表示(-1)
        End If
    End Sub

    Private Sub Formメニュー設定_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' As in Form設定マウス, all changes are written when the form closes. A menu file that did not
        ' exist yet is created here, even with no rows.
        WriteMenuData()
    End Sub

    Private Sub 機能種別listup()
        With ComboBox機能種別
            .Items.Clear()
            ' Ten kinds, indices 0 to 9, as in Form設定マウス.
            For i As Integer = 0 To 9
                Dim 機能記号 As String = IxTo記号(i)
                .Items.Add(記号to機能名(機能記号))
            Next
        End With
    End Sub

    '   ファイル
    Private Sub ReadMenuData()
        ' Read as Form_Menu reads it: CRLF lines, blank lines skipped. A missing file gives no rows.
        項目List.Clear()
        Dim body As String = TextReadUtf8(定義名filePath)
        For Each ln As String In Split(body, vbCrLf)
            If Not ln = "" Then
                項目List.Add(New Menu項目(ln))
            End If
        Next
    End Sub

    Private Sub WriteMenuData()
        ' Each To行 carries its own CRLF, as in Form_Menu.WriteMenuData.
        Dim sb As New StringBuilder
        For Each 項目 As Menu項目 In 項目List
            sb.Append(項目.To行)
        Next
        TextWriteUtf8(定義名filePath, sb.ToString)
    End Sub

    '   リスト
    Private Sub リスト表示(選択ix As Integer)
        With ListBox項目リスト
            .Items.Clear()
            For Each 項目 As Menu項目 In 項目List
                .Items.Add(項目.項目名)
            Next
            ' -1 leaves no row selected.
            .SelectedIndex = 選択ix
        End With
        ' An index that does not change raises no SelectedIndexChanged, yet the row buttons must follow it.
        ListBox項目リスト_SelectedIndexChanged(Nothing, EventArgs.Empty)
    End Sub

    Private Sub ListBox項目リスト_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ListBox項目リスト.DrawItem
        'DrawModeプロパティをOwnerDrawFixedにする必要がある
        Dim id As Integer = e.Index
        If id = -1 Then Return

        Dim 項目 As Menu項目 = 項目List(id)
        Dim rcItem As Rectangle = e.Bounds
        Dim x As Integer = rcItem.X, y As Integer = rcItem.Y,
        w As Integer = rcItem.Width, h As Integer = rcItem.Height
        Dim textHeight As Integer = ListBox項目リスト.ItemHeight

        Dim BackColor As Color = Color.White
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            BackColor = 色混合(Color.White, Color.LightBlue)
        End If
        '項目の背景を描く
        Dim bckBrush As New SolidBrush(BackColor)
        e.Graphics.FillRectangle(bckBrush, x + 1, y + 1, w - 2, h - 2)
        bckBrush.Dispose()

        '種類記号を描く
        e.Graphics.DrawImage(機能Iamge(項目.機能記号), New Rectangle(x + 1, y + 1, textHeight - 2, textHeight - 2))

        'キー、名前、条件式を描く
        Dim str As String = 項目.項目名
        If 項目.条件式 <> "" Then str &= "    ? " & 項目.条件式
        Dim foreBrush As New SolidBrush(Color.Black)
        e.Graphics.DrawString(項目.キー, e.Font, Brushes.DarkRed,
                              New RectangleF(CSng(x + textHeight), CSng(y + 1), CSng(textHeight * 1.5), CSng(h - 1)))
        e.Graphics.DrawString(str, e.Font, foreBrush,
                              New RectangleF(CSng(x + textHeight * 2.5), CSng(y + 1), CSng(w - textHeight * 2.5), CSng(h - 1)))
        foreBrush.Dispose()

        '描画された項目の下に横線を描画する
        Dim y0 As Integer = y + h - 1
        e.Graphics.DrawLine(Pens.SkyBlue, x, y0, x + w - 1, y0)
    End Sub

    Private Sub ListBox項目リスト_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox項目リスト.SelectedIndexChanged
        Dim index As Integer = ListBox項目リスト.SelectedIndex
        ' Update, delete and move need a selected row.
        Dim visibility As Boolean = index >= 0
        Button更新.Visible = visibility
        Button削除.Visible = visibility
        Button上へ.Visible = visibility
        Button下へ.Visible = visibility

        If Not visibility Then Return

        選択による反映(項目List(index))
    End Sub

    Private Sub 選択による反映(項目 As Menu項目)
        ComboBoxキー.Text = 項目.キー
        TextBox項目名.Text = 項目.項目名
        Set機能(項目.機能記号, 項目.機能文字列)
        TextBox条件式.Text = 項目.条件式
    End Sub

    Public Sub Set機能(機能記号 As String, 機能文字列 As String)
        ComboBox機能種別.SelectedIndex = 記号toIx(機能記号)
        機能別設定(機能記号)
        TextBox機能設定.Text = 機能文字列
    End Sub

    Private Sub 機能別設定(機能記号 As String)
        ' K text gets the key helper; M text is the menu name, which can be picked from the list
        ' or edited as its own menu; links are picked from the list.
        Buttonキーコード入力.Visible = 機能記号 = "K"
        Button機能編集.Visible = 機能記号 = "M"
        Buttonリンク変更.Visible = 機能記号 = "M" OrElse Isリンク機能(機能記号)
        With TextBox機能設定
            .Visible = True
            Select Case 機能記号
                Case "N"
                    .Visible = False
                Case "K", "W", "E"
                    .Multiline = True
                Case Else
                    .Multiline = False
            End Select
        End With
    End Sub

    Private Function 機能種別のselected記号() As String
        Return IxTo記号(ComboBox機能種別.SelectedIndex)
    End Function

    Private Sub ComboBox機能種別_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox機能種別.SelectedIndexChanged
        選択機能記号 = 機能種別のselected記号()
        機能別設定(選択機能記号)
        PictureBox種別記号.Image = 機能Iamge(選択機能記号)
    End Sub

    '   行の操作
    Private Function 入力項目() As Menu項目
        Dim o As New Menu項目("")
        With o
            .キー = ComboBoxキー.Text
            .項目名 = TextBox項目名.Text
            .機能記号 = 機能種別のselected記号()
            .機能文字列 = TextBox機能設定.Text
            .条件式 = TextBox条件式.Text
        End With
        Return o
    End Function

    Private Sub Button追加_Click(sender As Object, e As EventArgs) Handles Button追加.Click
        ' A new row goes after the selected one, or at the end when none is selected.
        Dim ix As Integer = ListBox項目リスト.SelectedIndex + 1
        If ix = 0 Then ix = 項目List.Count
        項目List.Insert(ix, 入力項目())
        リスト表示(ix)
    End Sub

    Private Sub Button更新_Click(sender As Object, e As EventArgs) Handles Button更新.Click
        Dim ix As Integer = ListBox項目リスト.SelectedIndex
        項目List(ix) = 入力項目()
        リスト表示(ix)
    End Sub

    Private Sub Button削除_Click(sender As Object, e As EventArgs) Handles Button削除.Click
        Dim ix As Integer = ListBox項目リスト.SelectedIndex
        項目List.RemoveAt(ix)
        リスト表示(-1)
    End Sub

    Private Sub Button上へ_Click(sender As Object, e As EventArgs) Handles Button上へ.Click
        移動(-1)
    End Sub

    Private Sub Button下へ_Click(sender As Object, e As EventArgs) Handles Button下へ.Click
        移動(1)
    End Sub

    Private Sub 移動(差 As Integer)
        Dim ix As Integer = ListBox項目リスト.SelectedIndex
        Dim ix2 As Integer = ix + 差
        ' The first row cannot move up, nor the last one down.
        If ix2 < 0 OrElse ix2 >= 項目List.Count Then Return
        Dim o As Menu項目 = 項目List(ix)
        項目List.RemoveAt(ix)
        項目List.Insert(ix2, o)
        リスト表示(ix2)
    End Sub

    Private Sub Button保存_Click(sender As Object, e As EventArgs) Handles Button保存.Click
        WriteMenuData()
    End Sub

    '   内容の入力補助
    Private Sub Buttonキーコード入力_Click(sender As Object, e As EventArgs) Handles Buttonキーコード入力.Click
        キー機能入力補助(Me, TextBox機能設定)
    End Sub

    Private Sub Button機能編集_Click(sender As Object, e As EventArgs) Handles Button機能編集.Click
        メニュー編集()
    End Sub

    Private Sub メニュー編集()
        ' The sub-menu is edited in its own window; its file is created when that window closes.
        If TextBox機能設定.Text = "" Then Return
        With New Formメニュー設定
            .Owner = Me
            .Left = Me.Left + 32
            .Top = Me.Top - 32
            .定義名filePath = GetMenuFilePath(TextBox機能設定.Text)
            .Show()
        End With
    End Sub

    Private Sub Buttonリンク変更_Click(sender As Object, e As EventArgs) Handles Buttonリンク変更.Click
        ' Returns True only when the dialog ends with OK.
        If Not Input機能リンク名() Then Return

        TextBox項目名.Text =
            全角の禁止文字を半角化(System.IO.Path.GetFileNameWithoutExtension(TextBox機能設定.Text))
        ComboBox機能種別.SelectedIndex = 記号toIx(選択機能記号)
    End Sub

    Private Function Input機能リンク名() As Boolean
        With New Form機能リスト選択
            Formをマウス位置に配置(.Panel1)
            .機能リンク名 = TextBox機能設定.Text
            .機能記号 = B_Right(選択機能記号, 1)
            If .ShowDialog = DialogResult.OK Then
                TextBox機能設定.Text = .機能リンク名
                Dim r As String = .機能記号
                ' "M" and "L" are stored as returned, other kinds as links, as in Form設定マウス.
                If r = "M" OrElse r = "L" Then
                    選択機能記号 = r
                Else
                    選択機能記号 = "_" & r
                End If
                Return True
            Else
                Return False
            End If
        End With
    End Function
End Class
