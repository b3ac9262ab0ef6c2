''' <summary>
''' Key names of the K notation: every name of the Keys enumeration ("A", "D1", "Enter", "Return",
''' "F1", "Delete", "OemPeriod"...) with its key, in key order. Form_Key名入力 lists them and
''' writes e.KeyCode.ToString, so every name it can write is found here.
''' </summary>
Public Class Htkeys
    Public Shared ReadOnly Ht As Dictionary(Of String, Keys) = キー表作成()

    Private Shared Function キー表作成() As Dictionary(Of String, Keys)
        Dim 表 As New Dictionary(Of String, Keys)(StringComparer.OrdinalIgnoreCase)
        For Each 名 As String In [Enum].GetNames(GetType(Keys))
            Dim キー As Keys = CType([Enum].Parse(GetType(Keys), 名), Keys)
            ' Only key codes; None, the masks and the modifier flags are not keys to press.
            If キー < 1 OrElse キー > 255 Then Continue For
            表(名) = キー
        Next
        Return 表
    End Function
End Class

''' <summary>
''' Sending keys and mouse buttons to the target window, waiting, and the names used in the
''' mouse settings (KeyButton files, FormPop, Form設定マウス).
''' </summary>
Module Moduleキーマウス

#Region "マウス設定の名前"
    ''' <summary>Index: Shift 1 + Ctrl 2 + Alt 4.</summary>
    Public ReadOnly Opt名 As String() = {"", "Shift+", "Ctrl+", "Shift+Ctrl+", "Alt+", "Shift+Alt+", "Ctrl+Alt+", "Shift+Ctrl+Alt+"}
    ''' <summary>Index: 0 right, 1 middle, 2 left, 3 X1, 4 X2.</summary>
    Public ReadOnly Bot名 As String() = {"右", "中", "左", "①", "②"}
    ''' <summary>Every Bot名 has this length, so the last characters of "Ctrl+左" name the button.</summary>
    Public Const Bot名Len As Integer = 1
    ''' <summary>Index: 0 none, 1 up, 2 right, 3 down, 4 left, 5 up-right, 6 down-right, 7 down-left, 8 up-left.</summary>
    Public ReadOnly Drg名 As String() = {"", "▲", "▶", "▼", "◀", "◥", "◢", "◣", "◤"}

    ''' <summary>The inverse of Drg名; "" and unknown names give 0.</summary>
    Public Function Drg文字toIx(drg文字 As String) As Integer
        Dim ix As Integer = Array.IndexOf(Drg名, drg文字)
        If ix < 0 Then Return 0
        Return ix
    End Function
#End Region

#Region "キー送信"
    Private Const KEYEVENTF_KEYUP As UInteger = 2

    ''' <summary>
    ''' Brings hWnd forward and sends each token of キー文字列, as Form_Key名入力 writes them:
    ''' "Shift+A B Enter" types "Ab" and a newline; "MB_Left" clicks.
    ''' </summary>
    Public Sub Key命令処理(キー文字列 As String, hWnd As IntPtr)
        SetForegroundWindow(hWnd)
        For Each キー名 As String In キー文字列.Split({" "c, vbTab(0), vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries)
            SendKeyInputs(キー名)
        Next
    End Sub

    ''' <summary>
    ''' One key with its modifiers ("CTRL+V", "Shift+Ctrl+Alt+F1") or a mouse button ("MB_Right"):
    ''' the modifiers go down, the key goes down and up, the modifiers go up. Names are read in
    ''' any case; an unknown key name sends nothing.
    ''' </summary>
    Public Sub SendKeyInputs(キー名 As String)
        Dim 部分 As String() = キー名.Split("+"c)
        Dim 素キー As String = 部分(部分.Length - 1)
        Dim シフト類 As New List(Of Byte)
        For i As Integer = 0 To 部分.Length - 2
            Select Case 部分(i).ToUpper
                Case "SHIFT" : シフト類.Add(Keys.ShiftKey)
                Case "CTRL" : シフト類.Add(Keys.ControlKey)
                Case "ALT" : シフト類.Add(Keys.Menu)
            End Select
        Next

        For Each vk As Byte In シフト類
            keybd_event(vk, 0, 0, UIntPtr.Zero)
        Next
        If 素キー.ToUpper.StartsWith("MB_") Then
            Mouse_Push(Mid(素キー, 4))
        ElseIf Htkeys.Ht.ContainsKey(素キー) Then
            Dim vk As Byte = Htkeys.Ht(素キー)
            keybd_event(vk, 0, 0, UIntPtr.Zero)
            keybd_event(vk, 0, KEYEVENTF_KEYUP, UIntPtr.Zero)
        End If
        For i As Integer = シフト類.Count - 1 To 0 Step -1
            keybd_event(シフト類(i), 0, KEYEVENTF_KEYUP, UIntPtr.Zero)
        Next
    End Sub
#End Region

#Region "マウス"
    ''' <summary>
    ''' Set by Mouse_Push: the mouse hook lets the next press through untouched and clears it,
    ''' so the program's own click is not taken for a gesture.
    ''' </summary>
    Public マウス押し命令中 As Boolean = False

    ''' <summary>
    ''' Presses and releases a button at the pointer: "L"/"Left", "M"/"Middle", "R"/"Right", "X1", "X2".
    ''' </summary>
    Public Sub Mouse_Push(ボタン As String)
        Dim down As UInteger
        Dim up As UInteger
        Dim data As UInteger = 0
        Select Case ボタン.ToUpper
            Case "L", "LEFT" : down = &H2 : up = &H4
            Case "R", "RIGHT" : down = &H8 : up = &H10
            Case "M", "MIDDLE" : down = &H20 : up = &H40
            Case "X1" : down = &H80 : up = &H100 : data = 1
            Case "X2" : down = &H80 : up = &H100 : data = 2
            Case Else : Exit Sub
        End Select
        マウス押し命令中 = True
        mouse_event(down, 0, 0, data, UIntPtr.Zero)
        ' The hook sees the press while messages run, before the release comes.
        待つ(50)
        mouse_event(up, 0, 0, data, UIntPtr.Zero)
    End Sub
#End Region

#Region "時間待ち"
    ''' <summary>
    ''' Waits 秒 seconds ("1.5"; "" or text waits nothing) in the countdown window Form_待ち, whose
    ''' Stop button ends the wait early.
    ''' </summary>
    Public Sub 時間待ち(秒 As String)
        If Val(秒) <= 0 Then Exit Sub
        Using f As New Form_待ち With {.指定秒 = Val(秒)}
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>Waits ms milliseconds while the windows keep working.</summary>
    Public Sub 待つ(ms As Double)
        Dim 終了 As DateTime = Now.AddMilliseconds(ms)
        Do While Now < 終了
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
#End Region

End Module
