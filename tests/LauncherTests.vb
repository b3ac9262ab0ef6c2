Imports System.Drawing

''' <summary>The launcher: the L job, button definitions and launcher folder paths.</summary>
Public Class LauncherTests
    <Fact>
    Public Sub L_ファイルの中身が名指すフォルダでランチャを開く()
        ' The .L.utf8 file holds only a folder name, "tools", which is resolved under Base.
        ' Running it through F must open the launcher there.
        Dim f = 新しい設定フォルダ()
        Directory.CreateDirectory(Path.Combine(f, "Base", "tools"))
        File.WriteAllText(Path.Combine(f, "Base", "tools", "hello.W.utf8"), "hi")
        File.WriteAllText(Path.Combine(f, "Base", "go.L.utf8"), "tools" & vbCrLf)
        Using 箱 As New 箱見張り
            機能指定実行("F", Path.Combine(f, "Base", "go.L.utf8"), IntPtr.Zero, "test")
            待つ(200)
            ' SingleOrDefault also fails if an earlier test left a launcher open, which is why
            ' each one is closed in a Finally.
            Dim launcher = Application.OpenForms.OfType(Of Formランチャ).SingleOrDefault()
            Assert.NotNull(launcher)
            Try
                Assert.Equal(Path.Combine(f, "Base", "tools"), launcher.ランチャフォルダ)
                ' The button for hello.W.utf8 is labelled "hello", without the job and encoding
                ' parts of its file name.
                Assert.Contains(launcher.Panel1.Controls.Cast(Of Control), Function(b) b.Text = "hello")
            Finally
                launcher.Close()
            End Try
            Assert.Empty(箱.文)
        End Using
    End Sub

    <Fact>
    Public Sub 壊れた画像の後も並び_フォルダの欄へのドロップは中へ入り_題名の右クリックでは行列編集が無い()
        Dim f = 新しい設定フォルダ()
        Dim tools = Path.Combine(f, "Base", "tools")
        Directory.CreateDirectory(Path.Combine(tools, "sub"))
        ' bad.png and !z.png hold plain text, and the buttons after them must still be made.
        File.WriteAllText(Path.Combine(tools, "bad.png"), "not an image")
        File.WriteAllText(Path.Combine(tools, "z.txt"), "z")
        File.WriteAllText(Path.Combine(tools, "!z.png"), "not an icon")
        ' x.txt sits outside the launcher folder, so dropping it on the sub button shows where the
        ' drop goes.
        Dim outside = Path.Combine(f, "x.txt")
        File.WriteAllText(outside, "x")
        Using 箱 As New 箱見張り
            機能指定実行("L", "tools", IntPtr.Zero, "test")
            待つ(200)
            Dim launcher = Application.OpenForms.OfType(Of Formランチャ).Single()
            Try
                Dim buttons = launcher.Panel1.Controls.Cast(Of Control)
                Assert.Contains(buttons, Function(b) b.Text = "bad")
                Assert.Contains(buttons, Function(b) b.Text = "z")

                Dim subButton = buttons.First(Function(b) b.Text = "sub")
                Dim drop As New DataObject(DataFormats.FileDrop, {outside})
                発生(launcher, "MenuBottons_DragDrop", subButton, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.All, DragDropEffects.Move))
                Assert.True(File.Exists(Path.Combine(tools, "sub", "x.txt")))
                Assert.Equal("sub", subButton.Text)

                ' WM_NCRBUTTONDOWN on the caption.
                発生(launcher, "WndProc", Message.Create(launcher.Handle, &HA4, New IntPtr(2), IntPtr.Zero))
                ' After the caption's right-click, the menu offers no 行列編集 item, and the menu is
                ' closed again before the form.
                Assert.False(launcher.ToolStripMenuItem行列編集.Available)
                launcher.ContextMenuStrip1.Close()
            Finally
                launcher.Close()
            End Try
            Assert.Empty(箱.文)
        End Using
    End Sub

    <Fact>
    Public Sub ボタン定義は書込んだ値を読込で戻し_無い定義は既定値のままFalse()
        新しい設定フォルダ()
        ' Each field gets a value other than its default, so a field that failed to round-trip
        ' would show.
        Dim w As New Classランチャ_ボタン情報 With {
            .説明 = "二行" & vbCrLf & "説明", .格子幅 = 3, .枠幅 = 0,
            .格子色 = Color.FromArgb(1, 2, 3), .枠色 = Color.FromArgb(4, 5, 6),
            .backColor0 = Color.FromArgb(10, 0, 0), .backColor1 = Color.FromArgb(11, 0, 0),
            .backColor2 = Color.FromArgb(12, 0, 0), .backColor3 = Color.FromArgb(13, 0, 0),
            .foreColor1 = Color.FromArgb(0, 21, 0), .foreColor2 = Color.FromArgb(0, 22, 0),
            .foreColor3 = Color.FromArgb(0, 23, 0),
            .FlatStyle = FlatStyle.Popup, .TextImageRelation = TextImageRelation.ImageAboveText,
            .ImageAlign = ContentAlignment.TopRight, .textAlign = ContentAlignment.BottomCenter}
        w.書込("T")
        Assert.True(w.Exist("T"))

        Dim r As New Classランチャ_ボタン情報
        Assert.True(r.読込("T"))
        Assert.Equal(w.説明, r.説明)
        Assert.Equal({3, 0}, {r.格子幅, r.枠幅})
        ' Colours are compared as ARGB values, because Color equality also compares how a colour
        ' was made, not only its value.
        Assert.Equal({w.格子色, w.枠色, w.backColor0, w.backColor1, w.backColor2, w.backColor3,
                      w.foreColor1, w.foreColor2, w.foreColor3}.Select(Function(c) c.ToArgb()),
                     {r.格子色, r.枠色, r.backColor0, r.backColor1, r.backColor2, r.backColor3,
                      r.foreColor1, r.foreColor2, r.foreColor3}.Select(Function(c) c.ToArgb()))
        Assert.Equal(FlatStyle.Popup, r.FlatStyle)
        Assert.Equal(TextImageRelation.ImageAboveText, r.TextImageRelation)
        Assert.Equal(ContentAlignment.TopRight, r.ImageAlign)
        Assert.Equal(ContentAlignment.BottomCenter, r.textAlign)

        Dim d As New Classランチャ_ボタン情報
        ' Reading a name that was never written returns False and leaves the defaults: grid width
        ' 1 and FlatStyle.Flat.
        Assert.False(d.読込("無い"))
        Assert.Equal(1, d.格子幅)
        Assert.Equal(FlatStyle.Flat, d.FlatStyle)
    End Sub

    <Fact>
    Public Sub ランチャフォルダは設定のBaseから_空は根で全パスはそのまま()
        Dim f = 新しい設定フォルダ()
        ' The leading space and the trailing CRLF are trimmed, and the relative name is joined
        ' under Base.
        Assert.Equal(Path.Combine(f, "Base", "tools"), GetLauncherFolderPath(" tools" & vbCrLf))
        ' An empty name gives the launcher root itself, and an absolute path is returned
        ' unchanged.
        Assert.Equal(SettingsFolder_Launcher, GetLauncherFolderPath(""))
        Assert.Equal("/tmp/elsewhere", GetLauncherFolderPath("/tmp/elsewhere"))
    End Sub
End Class
