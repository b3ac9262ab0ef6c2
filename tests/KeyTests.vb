''' <summary>The K and W jobs sent to a window, and the KeyButton line that a mouse setting is stored as.</summary>
Public Class KeyTests
    ''' <summary>A shown window holding one TextBox with the focus, as the target of a run.</summary>
    Private Function 受け窓() As TextBox
        ' Fill and Multiline make the one TextBox the whole target form, and it gets the focus so
        ' typed keys and pastes land in it.
        Dim tb As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True}
        Dim f As New Form With {.Text = "target"}
        f.Controls.Add(tb)
        f.Show()
        tb.Focus()
        待つ(200)
        Return tb
    End Function

    ''' <summary>
    ''' The clipboard is seeded first so the W test can see that its paste leaves the user's
    ''' clipboard as it was. The job gets the form's handle as its window, and the text is read
    ''' after a wait.
    ''' </summary>
    Private Function 実行して読む(機能記号 As String, 機能文字列 As String) As String
        新しい設定フォルダ()
        Clipboard.SetText("前の文")
        Dim tb = 受け窓()
        Using 箱 As New 箱見張り
            機能指定実行(機能記号, 機能文字列, tb.FindForm.Handle, "test")
            待つ(500)
            ' The job must not raise any message box, which 箱見張り would have collected.
            Assert.Empty(箱.文)
        End Using
        Dim text = tb.Text
        tb.FindForm.Close()
        Return text
    End Function

    <Fact>
    Public Sub K_キーコードが窓に届く()
        ' "Shift+A B" is two keys split by the space: Shift+A types "A", and the plain B types
        ' "b".
        Assert.Equal("Ab", 実行して読む("K", "Shift+A B"))
    End Sub

    <Fact>
    Public Sub W_式を展開した語句が窓に貼られる()
        ' "[=#1+2]" is worked out to 3 and pasted between x and y, and the clipboard then holds
        ' "前の文" again.
        Assert.Equal("x3y", 実行して読む("W", "x[=#1+2]y"))
        Assert.Equal("前の文", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub キー名入力は一覧とマウスボタンとキーのどれを替えても基のキーを保つ()
        Using f As New Form_Key名入力
            f.Show()
            f.ComboBox_MouseKeys.SelectedIndex = 0
            f.ComboBox_AllKeys.SelectedIndex = f.ComboBox_AllKeys.Items.IndexOf("A")
            Assert.Equal("A", f.LabelKey名.Text)
            ' Switching to mouse button index 1 gives MB_Middle, and a later Ctrl+F5 key press
            ' replaces it in the label.
            f.ComboBox_MouseKeys.SelectedIndex = 1
            Assert.Equal("MB_Middle", f.LabelKey名.Text)
            発生(f, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.F5))
            Assert.Equal("Ctrl+F5", f.LabelKey名.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 修飾キーと方向のある行は同じ組と文に読み戻る()
        Dim kb As New アプリ別機能
        Dim obd As New OptBotDrg(3, 2, 6)
        kb.SetKeyData(3, 2, 6, "表示", "E", "a=1" & vbCrLf & "b" & vbTab & "c")
        Dim line = kb.To行string(obd)
        ' (3, 2, 6) is written as Shift+Ctrl+左 and ◢. The line break in the text becomes ⏎ plus
        ' char 31, and the tab becomes ⇨ plus char 31, so the setting stays on one line.
        Assert.Equal("Shift+Ctrl+左" & vbTab & "◢" & vbTab & "表示" & vbTab & "E a=1⏎" & ChrW(31) & "b⇨" & ChrW(31) & "c" & vbCrLf, line)

        ' The trailing CRLF is trimmed so 行read gets the bare line, and it must give back the same
        ' key group and the original CRLF and tab.
        Dim r As New 行read(line.TrimEnd(ControlChars.Cr, ControlChars.Lf))
        Assert.True(r.OKdata)
        Assert.Equal(obd, r.OBD)
        Assert.Equal("表示", r.S表示と機能.表示)
        Assert.Equal("E", r.S表示と機能.機能記号)
        Assert.Equal("a=1" & vbCrLf & "b" & vbTab & "c", r.S表示と機能.機能文字列)
    End Sub
End Class
