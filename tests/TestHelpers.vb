<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHelpers
    ''' <summary>A new empty settings folder, made the program's settings folder.</summary>
    Public Function 新しい設定フォルダ() As String
        Dim f = Path.Combine(Path.GetTempPath(), "mouset-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(f)
        SettingFolder_設定(f)
        Return f
    End Function

    ''' <summary>Lets the forms' timers and events run for the given time.</summary>
    Public Sub 待つ(ms As Integer)
        Dim t = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
