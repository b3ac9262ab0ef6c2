''' <summary>The E script language and the F runs, through 機能指定実行 as a mouse setting runs them.</summary>
Public Class ScriptTests
    ''' <summary>
    ''' OUT in the script is replaced by the output path. "(none)" is returned when nothing was
    ''' written, so a script that wrote nothing fails as a plain mismatch.
    ''' </summary>
    Private Function 実行して読む(script As String) As String
        Dim f = 新しい設定フォルダ()
        Dim outPath = Path.Combine(f, "out.txt")
        Using 箱 As New 箱見張り
            機能指定実行("E", script.Replace("OUT", outPath), IntPtr.Zero, "test")
            Assert.Empty(箱.文)
        End Using
        Return If(File.Exists(outPath), File.ReadAllText(outPath), "(none)")
    End Function

    <Fact>
    Public Sub E_ifとforeachrowと節呼出しでwriteする()
        ' The rows are "a" and "b". The else branch adds "a", and the if branch adds "B". call
        ' runs the :add section, which adds "!" before write, giving "aB!".
        Dim script = String.Join(vbCrLf, {
            "rows=""a"";\n;""b"";\n",
            "out=""""",
            "foreachrow rows {",
            "  if ?row=""b"" {",
            "    out=out;""B""",
            "  }",
            "  else {",
            "    out=out;?row",
            "  }",
            "}",
            "call ""add""",
            "write out,""OUT""",
            ":add",
            "out=out;""!"""})
        Assert.Equal("aB!", 実行して読む(script))
    End Sub

    <Fact>
    Public Sub F_E_utf8ファイルを実行する()
        Dim f = 新しい設定フォルダ()
        Dim outPath = Path.Combine(f, "out.txt")
        ' The F job finds the file by its bare name under Base and runs it by its .E part.
        File.WriteAllText(Path.Combine(f, "Base", "w.E.utf8"), "write ""done"",""" & outPath & """")
        Using 箱 As New 箱見張り
            機能指定実行("F", "w.E.utf8", IntPtr.Zero, "test")
        End Using
        Assert.Equal("done", File.ReadAllText(outPath))
    End Sub

    <Fact>
    Public Sub 数式と比較の規則()
        Dim 式 As New Class式(New C実行環境(IntPtr.Zero, "test"))
        Assert.Equal("6", 式.文字列式("#1+2+3"))
        Assert.Equal("5", 式.文字列式("#10-2-3"))
        ' * binds before - and both go left to right: 10-2*3-1 is 10-6-1, which is 3. Likewise
        ' 8/2/2 is 4/2, which is 2, and a leading minus is allowed.
        Assert.Equal("3", 式.文字列式("#10-2*3-1"))
        Assert.Equal("24", 式.文字列式("#2*3*4"))
        Assert.Equal("-3", 式.文字列式("#-5+2"))
        Assert.Equal("2", 式.文字列式("#8/2/2"))
        Assert.True(式.論理式計算("9<10"))
        Assert.False(式.論理式計算("9>10"))
        Assert.True(式.論理式計算("""b"">""a"""))
        Assert.True(式.論理式計算("3≦3"))
        Assert.False(式.論理式計算("2≧3"))
        ' ⊆ is true when the left string occurs inside the right one, so "bc" in "abcd" holds and
        ' the reverse does not.
        Assert.True(式.論理式計算("""bc""⊆""abcd"""))
        Assert.False(式.論理式計算("""abcd""⊆""bc"""))
    End Sub

    <Fact>
    Public Sub inputの項目は_付きの名も右に続く行もそれぞれの変数の値で始まる()
        Dim 環境 As New C実行環境(IntPtr.Zero, "test")
        環境.変値代入("a", "A")
        環境.変値代入("_b", "B")
        環境.変値代入("c", "C")
        ' The _b line and the ;c line, which continues to the right, each fill their control from
        ' their own variable. The controls are named C0 to C2 in order.
        Using fm As New Form入力 With {.式 = New Class式(環境), .環境 = 環境,
                                      .入力指示文 = "a=textbox" & vbCrLf & "_b=textbox" & vbCrLf & ";c=textbox"}
            fm.Show()
            Assert.Equal({"A", "B", "C"}, {0, 1, 2}.Select(Function(i) fm.Controls("C" & i).Text))
        End Using
    End Sub

    <Fact>
    Public Sub 字下げした見出しとforeachrowの変数名()
        ' The if and foreachrow headers are indented, and ?row still names the current row inside
        ' the nested blocks.
        Dim script = String.Join(vbCrLf, {
            "rows=""x"";\n",
            "out=""""",
            "  if 1=1 {",
            "    foreachrow rows {",
            "      if ?row=""x"" {",
            "        out=out;""ok""",
            "      }",
            "    }",
            "  }",
            "write out,""OUT"""})
        Assert.Equal("ok", 実行して読む(script))
    End Sub

    <Fact>
    Public Sub F_メニューファイルはメニューを開き_入れ子の箱は一度だけ()
        Dim f = 新しい設定フォルダ()
        File.WriteAllText(Path.Combine(f, "Base", "m1.M.utf8"), "a" & vbTab & "項目" & vbTab & "W x" & vbTab & vbCrLf)
        File.WriteAllText(Path.Combine(f, "Base", "bad.E.utf8"), "stop ""halt""")
        Using 箱 As New 箱見張り
            機能指定実行("_M", "m1", IntPtr.Zero, "test")
            Dim menu = Application.OpenForms.OfType(Of Form_Menu).SingleOrDefault()
            Assert.NotNull(menu)
            menu.Close()
            機能指定実行("F", Path.Combine(f, "Base", "bad.E.utf8"), IntPtr.Zero, "test")
            待つ(300)
            ' The stop in bad.E.utf8 gives one message box with its text "halt", not one per
            ' nested level.
            Assert.Equal(1, 箱.文.Count)
            Assert.Contains("halt", 箱.文(0))
        End Using
    End Sub
End Class
