'テキストエディタ
Public Class Form_文章入力
    ''' <summary>
    ''' When this is non-empty at Load, the file at this path replaces any text given through
    ''' SetData, and SaveClose writes the edited text back to it. When it is empty, the text only
    ''' comes in through SetData and nothing is written on save.
    ''' </summary>
    Public Path As String
    Private 機能記号 As String
    ''' <summary>
    ''' Set by every SizeChanged event. FormClosed stores the window size only when this is True.
    ''' </summary>
    Private ReSized As Boolean = False
    Private Declare Auto Function SendMessage Lib "user32.dll" (
      ByVal hWnd As IntPtr, ByVal msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32()) As IntPtr
    ''' <summary>
    ''' Load calls this again when Path is set, so values passed in here before showing the form are
    ''' overwritten by those read from the file.
    ''' </summary>
    Public Sub SetData(s機能記号 As String, 名前 As String, ByVal テキスト As String)
        Labelタイトル.Text = 名前
        機能記号 = s機能記号
        PictureBox1.Image = 機能Iamge(s機能記号)
        TextBox文章.Text = テキスト
    End Sub
    Private Sub Form_文章入力_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This runs before the Path branch below, so it uses the 機能記号 from an earlier SetData
        ' call. A form opened with only Path gets no stored size. A stored size whose Width is 0
        ' counts as unset and keeps the designer size.
        Select Case 機能記号
            Case "K"
                If My.Settings.TextWinSize_K.Width > 0 Then Size = My.Settings.TextWinSize_K
            Case "W"
                If My.Settings.TextWinSize_G.Width > 0 Then Size = My.Settings.TextWinSize_G
            Case "E"
                If My.Settings.TextWinSize_J.Width > 0 Then Size = My.Settings.TextWinSize_J
        End Select
        Formをマウス位置に配置(TextBox文章)
        If Path <> "" Then
            Dim f As New C_機能file名解釈(Path)
            SetData(f.機能記号, f.名前, TextReadUtf8(Path))
        End If
        ' Checked after the Path branch, so a 機能記号 taken from the file name still decides which
        ' buttons show.
        Select Case 機能記号
            Case "K", "W", "E"
                Button参照.Visible = True
        End Select
        If 機能記号 = "K" Then Buttonキーコード入力.Visible = True
    End Sub
    Private Sub SaveClose()
        ' Line breaks are converted to CrLf before the UTF-8 write. Setting DialogResult to OK
        ' tells a ShowDialog caller that the text was committed, even when Path is empty and
        ' nothing is written.
        If Path <> "" Then TextWriteUtf8(Path, 改行をCrLfに(TextBox文章.Text))
        DialogResult = DialogResult.OK
        Close()
    End Sub
    Private Sub Tab4設定(ByVal TextBox As TextBoxBase, ByVal ParamArray Pos As Int32())
        If Pos Is Nothing Then Pos = {}
        SendMessage(TextBox.Handle, 203, Pos.Length, Pos)
    End Sub
    Private Sub Form_文章入力_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A minimized or maximized size is never stored. Only a Normal window that has been
        ' resized is saved, under the settings key for its 機能記号.
        If ReSized = True AndAlso WindowState = FormWindowState.Normal Then
            Select Case 機能記号
                Case "K"
                    My.Settings.TextWinSize_K = Size
                Case "W"
                    My.Settings.TextWinSize_G = Size
                Case "E"
                    My.Settings.TextWinSize_J = Size
            End Select
            My.Settings.Save()
        End If
    End Sub
    Private Sub ContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        MenuStrip登録()
    End Sub
    Private Sub MenuStrip登録()
        ' The menu is rebuilt each time it opens, so copy, delete, cut and paste appear only when
        ' there is a selection or clipboard text. Clearing first keeps items from piling up across
        ' openings.
        ContextMenuStrip1.Items.Clear()
        If TextBox文章.SelectionLength > 0 Then
            MenuItem登録("copy", "C コピー", "Ctrl+C")
            MenuItem登録("delete", "D 削除", "Delete")
            MenuItem登録("cut", "X 切り取り", "Ctrl+X")
        End If
        If Clipboard.ContainsText Then
            MenuItem登録("paste", "V 貼り付け", "Ctrl+V")
        End If
        MenuItem登録("undo", "Z やり直し", "Ctrl+Z")
        MenuItem登録("all", "A 全て選択", "")
        ContextMenuStrip1.Items.Add("-")
        Select Case 機能記号
            Case "K"
                MenuItem登録("key", "F キーコード入力", "")
        End Select
        MenuItem登録("doc", "Q 説明書", "")
        MenuItem登録("save", "S 登録保存", "Ctrl+S")
    End Sub
    Private Sub MenuItem登録(名前 As String, 表示名 As String, キー As String)
        Dim item As New ToolStripMenuItem
        With item
            .Name = 名前
            .Text = 表示名
            ' This only changes the label shown. The keys themselves come from the TextBox or, for
            ' Ctrl+S, from the KeyUp handler.
            If キー <> "" Then .ShortcutKeyDisplayString = "(" & キー & ")"
        End With
        AddHandler item.Click, AddressOf MenuItem_Click
        ContextMenuStrip1.Items.Add(item)
    End Sub
    Private Sub MenuItem_Click(sender As Object, e As EventArgs)
        With TextBox文章
            ' The item Name set in MenuItem登録 is the key that picks the action here.
            Select Case sender.name
                Case "copy"
                    .Copy()
                Case "delete"
                    .SelectedText = ""
                Case "cut"
                    .Cut()
                Case "paste"
                    .Paste()
                Case "undo"
                    .Undo()
                Case "all"
                    .SelectAll()
                Case "save"
                    SaveClose()
                Case "doc"
                    説明書()
                Case "key"
                    キー機能入力()
            End Select
        End With
    End Sub
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        SaveClose()
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs)
        Close()
    End Sub
    Private Sub TextBox文章_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox文章.KeyUp
        Select Case e.KeyData
            ' This matches only the exact combination. Ctrl+Shift+S does not save.
            Case Keys.Control Or Keys.S
                SaveClose()
        End Select
    End Sub
    Private Sub 説明書()
        Help_by機能(機能記号)
    End Sub

    Private Sub Buttonキーコード入力_Click(sender As Object, e As EventArgs) Handles Buttonキーコード入力.Click
        キー機能入力()
    End Sub
    Private Sub キー機能入力()
        キー機能入力補助(Me, TextBox文章)
    End Sub
    Private Sub PictureBox_Help_Click(sender As Object, e As EventArgs) Handles PictureBox_Help.Click
        説明書()
    End Sub
    Private Sub Form_文章入力_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ReSized = True
    End Sub
    Private Function Input機能リンク名() As Boolean
        ' The picker opens prefilled with the current title and 機能記号. On OK, the text box is
        ' replaced with the contents of the chosen function's file. The title and the Path field
        ' are not changed, so SaveClose still writes to the file opened at Load.
        Dim 機能リスト選択 As New Form機能リスト選択
        Formをマウス位置に配置(機能リスト選択.Panel1)
        With 機能リスト選択
            .機能リンク名 = Labelタイトル.Text
            .機能記号 = 機能記号
            If .ShowDialog() = DialogResult.OK Then
                ' This local Path shadows the form's Path field.
                Dim Path As String = Get正式機能path(.機能リンク名, .機能記号)
                TextBox文章.Text = TextReadUtf8(Path)
            End If
        End With
    End Function
    Private Sub Button参照_Click(sender As Object, e As EventArgs) Handles Button参照.Click
        Input機能リンク名()
    End Sub
End Class
