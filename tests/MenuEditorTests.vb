''' <summary>The menu editor Formメニュー設定: the rows it saves are the ones Form_Menu shows.</summary>
Public Class MenuEditorTests
    <Fact>
    Public Sub 編集画面で作った行をメニューが読む()
        新しい設定フォルダ()
        Using 箱 As New 箱見張り
            Dim ed As New Formメニュー設定 With {.定義名filePath = GetMenuFilePath("m")}
            ed.Show()
            ' Each row is key, item name, job letter, job text and condition. Row C's condition
            ' 1>2 is false, so the menu never shows it.
            For Each r In {({"A", "one", "E", "write ""1"",""x""", ""}),
                           ({"B", "sub", "M", "sub", ""}),
                           ({"C", "never", "W", "x", "1>2"})}
                ed.ComboBoxキー.Text = r(0)
                ed.TextBox項目名.Text = r(1)
                ed.ComboBox機能種別.SelectedIndex = 記号toIx(r(2))
                ed.TextBox機能設定.Text = r(3)
                ed.TextBox条件式.Text = r(4)
                ed.Button追加.PerformClick()
            Next
            ' Moving row 1 up puts B before A, which is the order the menu must show.
            ed.ListBox項目リスト.SelectedIndex = 1
            ed.Button上へ.PerformClick()
            ' A deleted row leaves none selected, and the buttons that act on one go.
            ed.Button追加.PerformClick()
            ed.Button削除.PerformClick()
            ' With nothing selected, the delete, update and move-down buttons are hidden.
            Assert.False(ed.Button削除.Visible OrElse ed.Button更新.Visible OrElse ed.Button下へ.Visible)
            ed.Button保存.PerformClick()
            ed.Close()

            機能指定実行("M", "m", IntPtr.Zero, "test")
            Dim menu = Application.OpenForms.OfType(Of Form_Menu).Last()
            Dim items = menu.ContextMenuStrip_Menu.Items.OfType(Of ToolStripMenuItem).ToList()
            menu.Close()
            Assert.Equal({"sub", "one"}, items.Select(Function(i) i.Text))
            Assert.Equal({"B", "A"}, items.Select(Function(i) i.ShortcutKeyDisplayString))
            ' The first shown item is B's M entry, and it is drawn DarkRed.
            Assert.Equal(Drawing.Color.DarkRed, items(0).ForeColor)
            Assert.Empty(箱.文)
        End Using
    End Sub
End Class
