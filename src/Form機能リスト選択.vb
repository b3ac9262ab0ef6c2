' A selection dialog that lists either folders or "*.utf8" files found anywhere under
' SettingsFolder_Base, and draws each entry itself with an icon. The caller sets 機能記号 and 機能リンク名;
' Load then reads the disk once, sorts the result and fills ListBox1. Each category checkbox click
' refills the list from that cached array. Every list item is a one-character category prefix
' followed by the rest of the text. DrawItem uses the prefix to pick the icon, and OK splits the
' item back into the two public fields.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.IO


Public Class Form機能リスト選択

    ''' <summary>
    ''' Read by Load to choose the mode, and overwritten by OK with the selected item's prefix.
    ''' </summary>
    Public 機能記号 As String
    Public 機能リンク名 As String = ""

    ''' <summary>
    ''' Filled only in Load, so checkbox refills never rescan the disk.
    ''' </summary>
    Private Files As String()

    Private Sub Formリンク編集_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' "K", "W", "E" and "M" each tick only their own box, then jump to the shared file scan.
        ' Any other value ticks all four boxes.
        Select Case 機能記号

            Case "L"        'リンク
                CheckBoxキーコード送信.Visible = False
                CheckBox語句貼付.Visible = False
                CheckBox実行処理.Visible = False
                CheckBoxメニュー.Visible = False
                Panel1.Dock = DockStyle.Fill
                ' "L" mode lists every subfolder instead of the files, with the checkboxes hidden.
                Files = Directory.GetDirectories(SettingsFolder_Base, "*.*", SearchOption.AllDirectories)

            Case "K"
                CheckBoxキーコード送信.Checked = True
                GoTo 機能リスト

            Case "W"
                CheckBox語句貼付.Checked = True
                GoTo 機能リスト

            Case "E"
                CheckBox実行処理.Checked = True
                GoTo 機能リスト

            Case "M"
                CheckBoxメニュー.Checked = True
                GoTo 機能リスト

            Case Else
                CheckBoxキーコード送信.Checked = True
                CheckBox語句貼付.Checked = True
                CheckBox実行処理.Checked = True
                CheckBoxメニュー.Checked = True
機能リスト:
                Files = Directory.GetFiles(SettingsFolder_Base, "*.utf8", SearchOption.AllDirectories)

        End Select
        ' Sorted once here, so every refill keeps the same path order.
        Array.Sort(Files)
        機能定義名のcomboBox設定()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from Files and the current checkbox states, then reselects the item
    ''' matching 機能記号 &amp; 機能リンク名 if it is present.
    ''' </summary>
    Public Sub 機能定義名のcomboBox設定()

        Dim キーコード送信表示y As Boolean = CheckBoxキーコード送信.Checked
        Dim 語句貼付表示y As Boolean = CheckBox語句貼付.Checked
        Dim 実行処理表示y As Boolean = CheckBox実行処理.Checked
        Dim メニュー表示y As Boolean = CheckBoxメニュー.Checked

        With ListBox1
            .Items.Clear()

            ' In folder mode the checkbox filters are ignored, and every entry gets the "L"
            ' prefix.
            If 機能記号 = "L" Then
                For Each file As String In Files
                    .Items.Add(機能記号 & Get短縮パス(file))
                Next
                GoTo exitTag
            End If

            For Each file As String In Files

                Dim s表示yes As Boolean = False

                Dim fC As New C_機能file名解釈(file)
                ' Files whose parsed symbol is not K, W, E or M are never shown, whatever the
                ' checkboxes say.
                Select Case fC.機能記号
                    Case "K"
                        If キーコード送信表示y Then s表示yes = True
                    Case "W"
                        If 語句貼付表示y Then s表示yes = True
                    Case "E"
                        If 実行処理表示y Then s表示yes = True
                    Case "M"
                        If メニュー表示y Then s表示yes = True
                End Select

                Dim s機能リンク名 As String = fC.機能リンク名()
                If s表示yes Then
                    .Items.Add(fC.機能記号 & s機能リンク名)

                End If
            Next
exitTag:
        End With

        ' combobox、listboxの場合はコレクションだよ
        ListBox1.SelectedItem = 機能記号 & 機能リンク名

    End Sub

    ''' <summary>
    ''' Indents by one space per backslash, e.g. "a\b\c" becomes two spaces followed by "a\b\c".
    ''' </summary>
    Private Function 字下げ(s As String) As String
        Dim cc As Integer = s.Length - s.Replace("\", "").Length
        Return StrDup(cc, " ") + s
    End Function

    Private Sub ListBox1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem

        Dim listbox = DirectCast(sender, ListBox)
        Dim index = e.Index
        ' Index is -1 when there is no item to draw.
        If index = -1 Then Return
        Dim item = listbox.Items(index)
        Dim text = item.ToString
        ' The first character selects the icon, and the text after it is drawn as the label.
        Dim 機能記号s = B_Left(text, 1)
        Dim Imagex As Image = 機能Iamge(機能記号s)

        Dim 語句s = Mid(text, 2)
        Dim rect = e.Bounds
        Dim x = rect.X
        Dim y = rect.Y
        Dim w = rect.Width
        Dim h = rect.Height

        Dim foreColor = Color.Black
        Dim backColor = Color.White

        Dim itemHeight = ListBox1.ItemHeight

        '選択中の項目は背景色を変える
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            backColor = 色混合(backColor, Color.LightBlue)
        End If

        '背景矩形を描く
        Dim bb = New SolidBrush(backColor)
        ' Inset by one pixel on each side, so the edges stay unpainted.
        e.Graphics.FillRectangle(bb, x + 1, y + 1, w - 2, h - 2)
        bb.Dispose()

        'アイコン
        e.Graphics.DrawImage(Imagex, New Rectangle(x + 1, y + 1, itemHeight, itemHeight))

        '語句
        Dim sx As Integer = x + itemHeight * 1.2

        Dim fb As Brush = New SolidBrush(foreColor)
        ' The label starts 1.2 item heights to the right of the icon, e.g. ItemHeight 20 gives x +
        ' 24.
        e.Graphics.DrawString(語句s, e.Font, fb, New RectangleF(sx, y + 1, w - 2, h - 1))
        fb.Dispose()

        ' アイテムの下端にラインを描く
        Dim y2 = y + h - 1
        ' A separator line along the bottom pixel row of each item.
        e.Graphics.DrawLine(Pens.SkyBlue, x, y2, x + w - 1, y2)

    End Sub

    ''' <summary>
    ''' Each checkbox click refills the list from the cached Files.
    ''' </summary>
    Private Sub CheckBox実行処理_Click(sender As Object, e As EventArgs) Handles CheckBox実行処理.Click
        機能定義名のcomboBox設定()
    End Sub

    Private Sub CheckBoxキーコード送信_Click(sender As Object, e As EventArgs) Handles CheckBoxキーコード送信.Click
        機能定義名のcomboBox設定()
    End Sub
    Private Sub CheckBox語句貼付_Click(sender As Object, e As EventArgs) Handles CheckBox語句貼付.Click
        機能定義名のcomboBox設定()
    End Sub

    Private Sub CheckBoxメニュー_Click(sender As Object, e As EventArgs) Handles CheckBoxメニュー.Click
        機能定義名のcomboBox設定()
    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        マウスカーソル位置指定(ButtonOK)
    End Sub


    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ランチャを開く()
    End Sub

    Private Sub ランチャを開く()
        If ListBox1.SelectedItem Is Nothing Then Return
        ' Drops the prefix, then passes the folder part and the extension-less name to 機能指定実行 with
        ' "L" and PBK_hWnd before closing.
        Dim sx As String = Mid(ListBox1.SelectedItem, 2)
        Dim sp As String = Path.GetDirectoryName(sx)
        機能指定実行("L", sp, PBK_hWnd, Path.GetFileNameWithoutExtension(sx))
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The prefix and the rest go back into the public fields, where the caller reads them
        ' after the dialog.
        Dim s機能記号と語句 As String = ListBox1.SelectedItem
        機能リンク名 = Mid(s機能記号と語句, 2)
        機能記号 = B_Left(s機能記号と語句, 1)
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        '何もなし
    End Sub

End Class
