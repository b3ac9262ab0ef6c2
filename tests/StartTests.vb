''' <summary>
''' Checks that a fresh temporary folder, made the settings folder after the program starts, gets
''' its KeyButton, Base and DimSave subfolders and holds no xterm setting. A KeyButton file is then
''' written, and setting the same folder again loads it. The name xterm_T_a.txt - ed is kept whole
''' despite its dot. Ks_Get returns the stored job letter E and its text.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub 設定フォルダを作りマウス設定を読む()
        Dim f = Path.Combine(Path.GetTempPath(), "mouset-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(f)
        起動する()
        SettingFolder_設定(f)
        For Each sub名 In {"KeyButton", "Base", "DimSave"}
            Assert.True(Directory.Exists(Path.Combine(f, sub名)), sub名)
        Next
        Assert.False(Ks_Exist("xterm"))

        File.WriteAllText(Path.Combine(f, "KeyButton", "xterm.utf8"),
                          "右" & vbTab & "" & vbTab & "中央" & vbTab & "E msgbox:a" & vbCrLf, Text.Encoding.UTF8)
        ' A title setting whose name holds a dot.
        File.WriteAllText(Path.Combine(f, "KeyButton", "xterm_T_a.txt - ed.utf8"), "", Text.Encoding.UTF8)
        SettingFolder_設定(f)
        Assert.True(Ks_Exist("xterm"))
        Assert.True(Ks_Exist("xterm_T_a.txt - ed"))
        Dim ks As New Ks_Get("xterm", 0, 0, 0)
        Assert.True(ks.Exist)
        Assert.Equal("E", ks.機能記号)
        Assert.Equal("msgbox:a", ks.機能文字列)
    End Sub
End Class
