''' <summary>
''' Settings window that edits a launcher form's look while it is open, pushing each change straight
''' to the Formランチャ instance in the public field. The caller must set Formランチャ, ボタン定義 and ボタンFont
''' before showing it, because Load reads ボタン定義 and ボタンフォント at once. Handlers skip their work while
''' CanFocus is False, so events raised while controls are filled do not reach the launcher. The
''' definition list is rebuilt every time the window is activated, so definitions saved from another
''' window, such as the detail form, appear on return.
''' </summary>
Public Class Formランチャ設定
    Public ボタン定義 As String
    Public Formランチャ As Formランチャ
    Public ボタンFont As Font
    Private Sub Formランチャ設定_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox設定()
        フォント情報表示()
        アイコン無し表示反映()
    End Sub

    ''' <summary>
    ''' Builds one "name description" item per file in the definition folder and selects the item
    ''' whose name equals ボタン定義.
    ''' </summary>
    Private Sub ComboBox設定()
        Dim folder = SettingsFolder_LauncherButtonDef
        Dim files = IO.Directory.GetFiles(folder)
        With ComboBoxタイプ
            .Items.Clear()
            Dim index = 0
            For i As Integer = 0 To files.Length - 1
                Dim 定義名 = IO.Path.GetFileNameWithoutExtension(files(i))
                ' Items are added in file order, so the file index is also the item index; with no
                ' match, the first item is selected.
                If 定義名 = ボタン定義 Then index = i
                .Items.Add(定義名 & " " & Get説明(定義名))
            Next
            If files.Length > 0 Then .SelectedIndex = index
        End With
    End Sub

    Private Function Get説明(定義名 As String) As String
        Dim l As New Classランチャ_ボタン情報
        l.読込(定義名)
        Return l.説明
    End Function

    Private Sub ComboBoxタイプ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxタイプ.SelectedIndexChanged
        If CanFocus = False Then Exit Sub
        ' The definition name is the text before the first space, which undoes the "name
        ' description" format built in ComboBox設定.
        Dim words = Split(ComboBoxタイプ.Text, " ")
        ボタン定義 = words(0)
        Formランチャ.ボタン種別変更(ボタン定義)
        ButtonOK.Select()
    End Sub

    Private Sub Button詳細_Click(sender As Object, e As EventArgs) Handles Button詳細.Click
        Dim f As New Formランチャボタン表現
        With f
            .Left = Me.Left
            .Top = Me.Top + 32
            .Owner = Me
            .TopMost = TopMost
            .Formランチャ = Me.Formランチャ
            .ボタン定義 = ボタン定義
            .Show()
        End With
    End Sub

    Private Sub CheckBox最前面表示_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox最前面表示.CheckedChanged
        ButtonOK.Select()
    End Sub

    Private Sub CheckBox実行後閉じない_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox実行後閉じない.CheckedChanged
        ButtonOK.Select()
    End Sub

#Region "枡の大きさ変更処理"
    Private Sub ComboBox枡幅_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox枡横幅.SelectedIndexChanged
        枡目幅変更()
    End Sub

    Private Sub Buttonプラス_Click(sender As Object, e As EventArgs) Handles Buttonプラス横幅.Click
        ' The plus and minus factors are reciprocals (1.0905… × 0.9170… ≈ 1), so a plus followed
        ' by a minus returns close to the starting size, apart from rounding.
        ComboBox枡幅増減(1.09050773266526, 1)
    End Sub

    Private Sub Buttonマイナス_Click(sender As Object, e As EventArgs) Handles Buttonマイナス横幅.Click
        ComboBox枡幅増減(0.917004043204669, 1)
    End Sub

    Private Sub Buttonマイナス縦幅_Click(sender As Object, e As EventArgs) Handles Buttonマイナス縦幅.Click
        ComboBox枡幅増減(1, 0.917004043204669)
    End Sub

    Private Sub Buttonプラス縦幅_Click(sender As Object, e As EventArgs) Handles Buttonプラス縦幅.Click
        ComboBox枡幅増減(1, 1.09050773266526)
    End Sub

    ''' <summary>
    ''' Val yields 0 for non-numeric text, which the lower limits then raise to 10 and 8. The limit
    ''' is applied to the Double before CInt rounds it. For example, a width of 40 × 1.0905 = 43.62
    ''' becomes 44, and 10 × 0.917 = 9.17 becomes 10.
    ''' </summary>
    Private Sub ComboBox枡幅増減(ax As Double, ay As Double)
        Dim x As Integer = CInt(Val(ComboBox枡横幅.Text))
        Dim y As Integer = CInt(Val(ComboBox枡縦幅.Text))
        x = CInt(Math.Max(10, x * ax))
        y = CInt(Math.Max(8, y * ay))
        ComboBox枡横幅.Text = CStr(x)
        ComboBox枡縦幅.Text = CStr(y)
        枡目幅変更()
    End Sub

    ''' <summary>
    ''' Adds whole steps instead of scaling, with the same lower limits of 10 for width and 8 for
    ''' height.
    ''' </summary>
    Private Sub ComboBox枡幅プラマイ(ax As Integer, ay As Integer)
        Dim x As Integer = CInt(Val(ComboBox枡横幅.Text))
        Dim y As Integer = CInt(Val(ComboBox枡縦幅.Text))
        x = Math.Max(10, x + ax)
        y = Math.Max(8, y + ay)
        ComboBox枡横幅.Text = CStr(x)
        ComboBox枡縦幅.Text = CStr(y)
        枡目幅変更()
    End Sub

    Private Sub ComboBox枡縦幅_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox枡縦幅.SelectedIndexChanged
        枡目幅変更()
    End Sub

    ''' <summary>
    ''' Both sizes are always sent together, so changing one also resends the other as currently
    ''' typed.
    ''' </summary>
    Private Sub 枡目幅変更()
        If CanFocus = False Then Exit Sub
        Formランチャ.枡目幅変更(CInt(Val(ComboBox枡横幅.Text)), CInt(Val(ComboBox枡縦幅.Text)))
    End Sub

    ''' <summary>
    ''' Typed text is not applied on each key press. The key press only shows the update button,
    ''' whose click sends the value.
    ''' </summary>
    Private Sub ComboBox枡横幅_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox枡横幅.KeyPress
        Button枡幅更新.Visible = True
    End Sub

    Private Sub ComboBox枡縦幅_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox枡縦幅.KeyPress
        Button枡幅更新.Visible = True
    End Sub

    Private Sub Button枡幅更新_Click(sender As Object, e As EventArgs) Handles Button枡幅更新.Click
        Button枡幅更新.Visible = False
        枡目幅変更()
    End Sub

    Private Sub Label横幅増加1_Click(sender As Object, e As EventArgs) Handles Label横幅増加1.Click
        ComboBox枡幅プラマイ(1, 0)
    End Sub

    Private Sub Label縦幅増加1_Click(sender As Object, e As EventArgs) Handles Label縦幅増加1.Click
        ComboBox枡幅プラマイ(0, 1)
    End Sub
#End Region

#Region "アイコンサイズ変更処理"
    Private Sub ComboBoxアイコンサイズ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxアイコンサイズ.SelectedIndexChanged
        If CanFocus = False Then Exit Sub
        アイコンサイズ変更()
    End Sub

    Private Sub アイコンサイズ変更()
        Formランチャ.アイコンサイズ変更(CInt(Val(ComboBoxアイコンサイズ.Text)))
    End Sub

    Private Sub ComboBoxアイコンサイズ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBoxアイコンサイズ.KeyPress
        Buttonアイコンサイズ更新.Visible = True
    End Sub

    Private Sub Buttonアイコンサイズ更新_Click(sender As Object, e As EventArgs) Handles Buttonアイコンサイズ更新.Click
        Buttonアイコンサイズ更新.Visible = False
        アイコンサイズ変更()
    End Sub

#End Region

    Private Sub CheckBoxアイコン無し_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxアイコン無し.CheckedChanged
        If CanFocus = False Then Exit Sub
        アイコン無し表示反映()
        ' The dialog's own controls are updated first, then the flag is set, then the launcher is
        ' rebuilt so that it uses the new flag.
        Formランチャ.アイコン無 = CheckBoxアイコン無し.Checked
        Formランチャ.再構成()
    End Sub

    Private Sub アイコン無し表示反映()
        ' v is True only when the checkbox is unchecked, so the icon-size controls are hidden
        ' while icons are off.
        Dim v = CheckBoxアイコン無し.Checked = False
        Labelアイコンサイズ.Visible = v
        ComboBoxアイコンサイズ.Visible = v
    End Sub

    Private Sub Formランチャ設定_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ComboBox設定()
    End Sub

    Private Sub Buttonフォント変更_Click(sender As Object, e As EventArgs) Handles Buttonフォント変更.Click
        With FontDialog1
            .Font = ボタンFont
            If .ShowDialog() = DialogResult.OK Then
                ボタンFont = .Font
                フォント情報表示()
                ' The launcher's Font is set before Fontサイズ変更 is called with the same font.
                Formランチャ.Font = ボタンFont
                Formランチャ.Fontサイズ変更(ボタンFont)
            End If
        End With
    End Sub

    Private Sub フォント情報表示()
        ' The label shows the font name and size and is drawn in that font, so it previews the
        ' choice.
        Labelフォント情報.Text = ボタンFont.Name & " " & ボタンFont.Size.ToString
        Labelフォント情報.Font = ボタンFont
    End Sub
End Class
