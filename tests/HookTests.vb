''' <summary>The mouse hook: a press over another program's window, delivered as the stand-in delivers it.</summary>
Public Class HookTests
    <Fact>
    Public Sub 設定のある窓で押すとFormPopを出し機能記号を決める()
        Dim f = 新しい設定フォルダ()
        File.WriteAllText(Path.Combine(f, "KeyButton", "xterm.utf8"),
                          "右" & vbTab & "" & vbTab & "中央" & vbTab & "E x=1" & vbCrLf, Text.Encoding.UTF8)
        SettingFolder_設定(f)
        PBK_機能記号 = ""
        Dim xterm = Process.Start("xterm", "-geometry 40x10+600+400")
        Try
            ' The pointer goes over the xterm once its window is up.
            Cursor.Position = New Drawing.Point(650, 450)
            Dim t = DateTime.Now.AddSeconds(15)
            Do While ProcessNameを取得する(マウス位置のhWnd()) <> "xterm" AndAlso DateTime.Now < t
                待つ(100)
            Loop
            Using 箱 As New 箱見張り
                mouse_event(&H8, 0, 0, 0, UIntPtr.Zero)     ' right button down
                待つ(300)
                Assert.True(FmPop.Visible)
                Assert.Equal("E", PBK_機能記号)
                Assert.Equal("中央", FmPop.Label1.Text)
                mouse_event(&H10, 0, 0, 0, UIntPtr.Zero)    ' right button up
                待つ(300)
                Assert.False(FmPop.Visible)
            End Using
        Finally
            xterm.Kill()
        End Try
    End Sub
End Class
