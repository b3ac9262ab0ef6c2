''' <summary>Form設定マウス for all programs (＊): what its register and paste buttons let into the setting.</summary>
Public Class MouseSettingTests
    <Fact>
    Public Sub 左ボタン単独は登録できず_方向の貼付けは文そのままで中央も付く()
        Dim f = 新しい設定フォルダ()
        Dim kbFile = Path.Combine(f, "KeyButton", "＊.utf8")
        Dim 方向行 = "Shift+右" & vbTab & "▲" & vbTab & "上" & vbTab & "E a⏎" & ChrW(31) & "b"
        File.WriteAllText(kbFile, 方向行 & vbCrLf, Text.Encoding.UTF8)
        SettingFolder_設定(f)
        共通呼び出し設定()
        Dim fm = Application.OpenForms.OfType(Of Form設定マウス).Single()
        Dim kb = Ks_Getアプリ別機能("＊")

        ' Copy and paste of the direction entry: no CRLF at the end, and the empty centre entry comes back with it.
        fm.ListBox定義リスト.SelectedIndex = 0
        fm.Button_複写.PerformClick()
        Assert.EndsWith("E a⏎" & ChrW(31) & "b", Clipboard.GetText())
        fm.Button削除.PerformClick()
        Assert.False(kb.Exist(1, 0, 1))
        fm.Button貼付.PerformClick()
        Assert.Equal("a" & vbCrLf & "b", kb.GetD(1, 0, 1).機能文字列)
        Assert.True(kb.Exist(1, 0, 0))

        ' The plain left button stays unregistrable for ＊, even after the popup text is edited.
        fm.ListBox定義リスト.SelectedIndex = -1
        ' With no entry selected, copy and delete from the list's menu do nothing.
        発生(fm.ToolStripMenuItem_コピー, "OnClick", EventArgs.Empty)
        発生(fm.ToolStripMenuItem削除, "OnClick", EventArgs.Empty)
        Assert.True(kb.Exist(1, 0, 1))
        fm.ComboBoxボタン.SelectedIndex = 2
        fm.CheckBox_Shift.Checked = False
        fm.TextBoxポップ表示.Text = "x"
        Assert.False(fm.Button設定登録.Visible)
        fm.Button設定登録.PerformClick()
        Assert.False(kb.Exist(0, 2, 0))

        fm.Close()
        Dim saved = File.ReadAllText(kbFile)
        Assert.Contains(方向行 & vbCrLf, saved)
        Assert.Contains("Shift+右" & vbTab & vbTab & vbTab & " " & vbCrLf, saved)
        Assert.DoesNotContain("左", saved)
    End Sub

    <Fact>
    Public Sub 二行で打った実行処理はCRLFの行で登録され動く()
        Dim f = 新しい設定フォルダ()
        Dim outPath = Path.Combine(f, "n.txt")
        共通呼び出し設定()
        Dim fm = Application.OpenForms.OfType(Of Form設定マウス).Single()
        fm.ComboBoxボタン.SelectedIndex = 0
        fm.ComboBoxジェスチャー.SelectedIndex = 1
        fm.ComboBox機能種別.SelectedIndex = 記号toIx("E")
        ' Under Mono a line break typed into a multiline TextBox is a lone LF.
        fm.TextBox機能設定.Text = "n=#6*7" & vbLf & "write n,""" & outPath & """"
        fm.Button設定登録.PerformClick()
        fm.Close()
        Assert.Contains("E n=#6*7⏎" & ChrW(31) & "write", File.ReadAllText(Path.Combine(f, "KeyButton", "＊.utf8")))
        ' A new setting starts with Shift checked.
        Dim d = Ks_Getアプリ別機能("＊").GetD(1, 0, 1)
        機能指定実行(d.機能記号, d.機能文字列, IntPtr.Zero, "test")
        Assert.Equal("42", File.ReadAllText(outPath))
    End Sub
End Class
