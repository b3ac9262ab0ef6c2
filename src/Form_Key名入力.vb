''' <summary>
''' A dialog that builds a key-combination name from modifier checkboxes and a base key, and inserts
''' it into the caller's TextBox. The base key can come from a key press on the form or from a pick
''' in either list. Each of these stores it in 素キー and rebuilds LabelKey名, whose text is what
''' Button_Key名 inserts. 対象TextBox must be set before that button is clicked. When the form closes,
''' the callback, if one is set, receives an empty string.
''' </summary>
Public Class Form_Key名入力

    Public 対象TextBox As TextBox
    Public CallBackWhenClose As System.Action(Of String)

    Private 素キー As String
    Private Ks As Keys

#Region "■ロード、クローズ処理"
    Private Sub FormKey名入力_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        初期設定()
        CheckBox_Shift.Select()
    End Sub
    Private Sub FormKey名入力_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not IsNothing(CallBackWhenClose) Then
            CallBackWhenClose.Invoke("")
        End If
    End Sub
#End Region

    Private Sub TextBox設定()

        Dim 文字列 As String = LabelKey名.Text
        With 対象TextBox
            Dim カーソル位置 As Integer = .SelectionStart
            Dim 左側文字 As String = ""
            ' Mid is 1-based, so this reads the character just before the caret, while the next
            ' Mid reads the one just after it.
            If カーソル位置 > 0 Then 左側文字 = Mid(.Text, カーソル位置, 1)

            Dim 右側文字 As String = Mid(.Text, カーソル位置 + 1, 1)

            ' A space is added on each side whose neighbour is whitespace or nothing. For example,
            ' in empty text with the caret at 0, "Ctrl+A" becomes " Ctrl+A " and the caret ends at
            ' 8.
            If 左側文字 = " " OrElse 左側文字 = vbTab OrElse 左側文字 = vbLf OrElse 左側文字 = vbNullString Then
                文字列 = " " & 文字列
            End If

            If 右側文字 = " " OrElse 右側文字 = vbTab OrElse 右側文字 = vbCr OrElse 右側文字 = vbNullString Then
                文字列 = 文字列 & " "
            End If
            .Text = .Text.Insert(カーソル位置, 文字列)

            ' Assigning Text resets the caret, so it is placed back right after the inserted name.
            .SelectionStart = カーソル位置 + Len(文字列)
        End With

    End Sub

    Private Sub Shift類チェッククリア()
        CheckBox_Shift.Checked = False
        CheckBox_Ctrl.Checked = False
        CheckBox_Alt.Checked = False
        Button_Key名.Text = ""
    End Sub

    Private Sub 初期設定()
        Dim キー表示名 As String
        ' Several table entries can give the same Keys name, so duplicates and empty names are
        ' skipped.
        For Each KVP In Htkeys.Ht
            Dim キー値 As Keys = KVP.Value
            キー表示名 = キー値.ToString
            If キー表示名 = "" Then Continue For
            If Not ComboBox_AllKeys.Items.Contains(キー表示名) Then
                ComboBox_AllKeys.Items.Add(キー表示名)
            End If
        Next

        Dim マウスボタン名 As String() = New String(4) {"Left", "Middle", "Right", "X1", "X2"}
        For i As Integer = 0 To (マウスボタン名.Length() - 1)
            ' Mouse entries carry an "MB_" prefix, for example "MB_X1".
            ComboBox_MouseKeys.Items.Add("MB_" + マウスボタン名(i))
        Next

    End Sub

    Private Sub FormKey名入力_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        Select Case e.KeyData
            ' Marking arrows and Tab as input keys sends them on to KeyDown instead of letting
            ' them move focus.
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Tab
                e.IsInputKey = True
        End Select
    End Sub
    Private Sub FormKey名入力_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Dim キー表示名 As String = e.KeyCode.ToString

        CheckBox_Ctrl.Checked = (e.Modifiers And Keys.Control) = Keys.Control
        CheckBox_Shift.Checked = (e.Modifiers And Keys.Shift) = Keys.Shift
        CheckBox_Alt.Checked = (e.Modifiers And Keys.Alt) = Keys.Alt

        Select Case e.KeyCode
            ' A modifier pressed alone only updates the checkboxes and keeps the previous base
            ' key.
            Case Keys.ControlKey, Keys.ShiftKey, Keys.Menu

            Case Else
                素キー = キー表示名
                If ComboBox_AllKeys.Items.Contains(キー表示名) Then
                    ComboBox_AllKeys.Text = キー表示名
                Else
                    ' A key missing from the list still becomes the base key, but the list shows
                    ' blank.
                    ComboBox_AllKeys.Text = ""
                End If
                ComboBox_MouseKeys.SelectedIndex = -1
        End Select
        キー文字列設定()
        ' Marking the key as handled, and likewise in KeyPress and KeyUp, keeps keystrokes from
        ' reaching the focused control.
        e.Handled = True

    End Sub

    Private Sub FormKey名入力_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        e.Handled = True
    End Sub

    Private Sub FormKey名入力_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        e.Handled = True
    End Sub

    Private Sub ComboBox_AllKeys_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_AllKeys.SelectedIndexChanged

        ' Clearing this list from the other handler or KeyDown keeps the base key.
        If ComboBox_AllKeys.SelectedIndex < 0 Then Exit Sub
        素キー = ComboBox_AllKeys.SelectedItem
        キー文字列設定()
        ComboBox_MouseKeys.SelectedIndex = -1
    End Sub

    Private Sub ComboBox_MouseKeys_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox_MouseKeys.SelectedIndexChanged

        If ComboBox_MouseKeys.SelectedIndex < 0 Then Exit Sub
        素キー = ComboBox_MouseKeys.SelectedItem
        キー文字列設定()
        ' Clearing the key list fires its handler, which returns early because the index is
        ' negative.
        ComboBox_AllKeys.SelectedIndex = -1
    End Sub

    Private Sub キー文字列設定()
        Dim シフトキー名 As String = ""
        ' Modifiers are always written in the order Shift, Ctrl, Alt, so pressing Ctrl+Shift+F5
        ' gives "Shift+Ctrl+F5".
        If CheckBox_Shift.Checked Then シフトキー名 = "Shift+"
        If CheckBox_Ctrl.Checked Then シフトキー名 &= "Ctrl+"
        If CheckBox_Alt.Checked Then シフトキー名 &= "Alt+"

        LabelKey名.Text = シフトキー名 & 素キー
    End Sub
    Private Sub CheckBox_Shift_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Shift.CheckedChanged
        キー文字列設定()
    End Sub

    Private Sub CheckBox_Ctrl_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Ctrl.CheckedChanged
        キー文字列設定()
    End Sub

    Private Sub CheckBox_Alt_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Alt.CheckedChanged
        キー文字列設定()
    End Sub


#Region "■ボタン"

    Private Sub Button取消_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub Button_Key名_Click(sender As Object, e As EventArgs) Handles Button_Key名.Click
        TextBox設定()
        マウスカーソル位置指定(Button_Close)
    End Sub
    Private Sub Button_Close_Click(sender As Object, e As EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub

#End Region

End Class
