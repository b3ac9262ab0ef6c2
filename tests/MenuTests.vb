Imports System.Reflection

''' <summary>The menu window Form_Menu: the M job, and its keys, commands and new sub-menus.</summary>
Public Class MenuTests
    Private Shared Function メニューを開く(f As String, 行 As String()) As Form_Menu
        File.WriteAllText(Path.Combine(f, "Base", "m.M.utf8"), String.Join(vbCrLf, 行) & vbCrLf)
        機能指定実行("M", "m", IntPtr.Zero, "test")
        Return Application.OpenForms.OfType(Of Form_Menu).Last()
    End Function

    <Fact>
    Public Sub M_メニューが開きキーで行が動く()
        Dim f = 新しい設定フォルダ()
        Dim outPath = Path.Combine(f, "out.txt")
        Using 箱 As New 箱見張り
            Dim menu = メニューを開く(f, {"A" & vbTab & "run" & vbTab & "E write ""ran"",""" & outPath & """" & vbTab})
            ' Under Mono the shown strip takes the keys.
            発生(menu.ContextMenuStrip_Menu, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.A))
            Assert.True(menu.IsDisposed)
            Assert.Empty(箱.文)
        End Using
        Assert.Equal("ran", File.ReadAllText(outPath))
    End Sub

    ''' <summary>Issue 9, items 1 to 3.</summary>
    <Fact>
    Public Sub 中ボタンのキー_隠れた行の後のキー操作_新しいサブメニュー()
        Dim f = 新しい設定フォルダ()
        Dim outPath = Path.Combine(f, "out.txt")
        Using 箱 As New 箱見張り
            Dim menu = メニューを開く(f, {
                "H" & vbTab & "hidden" & vbTab & "W x" & vbTab & "1>2",
                "㊥" & vbTab & "mid" & vbTab & "E write ""mid"",""" & outPath & """" & vbTab,
                "" & vbTab & "del" & vbTab & "W y" & vbTab})
            Dim strip = menu.ContextMenuStrip_Menu

            ' A new sub-menu gets the file that opening it looks for.
            Dim 入力 As New Timer With {.Interval = 50}
            AddHandler 入力.Tick, Sub()
                                    For Each d In Application.OpenForms.OfType(Of Form_名前入力2).ToList()
                                        入力.Stop()
                                        d.TextBox名前.Text = "newsub"
                                        d.ButtonOK.PerformClick()
                                    Next
                                End Sub
            入力.Start()
            GetType(Form_Menu).GetMethod("新規メニュー", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, Nothing)
            Assert.True(File.Exists(GetMenuFilePath("newsub")))

            ' Ctrl+D deletes the highlighted entry, the second shown but the third in the file.
            strip.Items.OfType(Of ToolStripMenuItem).Single(Function(i) i.Text = "del").Select()
            発生(menu, "OnKeyUp", New KeyEventArgs(Keys.Control Or Keys.D))
            Assert.Equal({"hidden", "newsub", "mid"}, File.ReadAllLines(GetMenuFilePath("m")).Select(Function(l) l.Split(ControlChars.Tab)(1)))

            ' A middle click in a key box gives the key that a middle click in the menu runs.
            Dim cb As New ComboBox
            When_キー_MouseDown(cb, New MouseEventArgs(MouseButtons.Middle, 1, 0, 0, 0))
            Assert.Equal("㊥", cb.Text)
            発生(strip.Items(0), "OnMouseUp", New MouseEventArgs(MouseButtons.Middle, 1, 5, 5, 0))
            Assert.Empty(箱.文)
        End Using
        Assert.Equal("mid", File.ReadAllText(outPath))
    End Sub
End Class
