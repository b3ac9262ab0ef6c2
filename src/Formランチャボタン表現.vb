''' <summary>
''' Lets the user edit a named launcher button style (colours, flat style, border widths, grid
''' colour, icon and text placement, description) and previews it on Buttonサンプル and the colour
''' swatches. 読み込み設定 copies a stored definition from ボタン情報 into the controls, and each control event
''' writes its value back into ボタン情報. Changes are applied either at once through 色ボタン設定 or later
''' through 適用依頼 and Timer適用. Applying saves the definition under the name in ComboBox定義名 and then
''' calls Formランチャ.ボタン種別変更, so Formランチャ must be set before any edit. 読み込み中 keeps the change events
''' raised during loading from starting the timer.
''' </summary>
Public Class Formランチャボタン表現
    ''' <summary>
    ''' 適用 calls ボタン種別変更 on this after every save, so a Nothing value raises NullReferenceException
    ''' there.
    ''' </summary>
    Public Formランチャ As Formランチャ
    ''' <summary>
    ''' Set by the caller before Load. It is replaced when the user picks another name or a new name
    ''' is saved, and it is the name passed to the launcher on apply.
    ''' </summary>
    Public ボタン定義 As String

    ''' <summary>
    ''' Read once in Load and used to scale the icon image and sizes.
    ''' </summary>
    Private 解像度倍数 As Double
    Private 読み込み中 As Boolean
    Private 初期化中 As Boolean = False
    ''' <summary>
    ''' Edits land here first and reach storage only through 書込 in 保存.
    ''' </summary>
    Private ボタン情報 As New Classランチャ_ボタン情報

    Private Sub Formボタン定義_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        解像度倍数 = 解像度倍数取得(Me)

        初期化()

    End Sub

    Public Sub 初期化()
        初期化中 = True
        ボタン情報.SetComboBox(ComboBox定義名)
        ' Setting Text does not focus the combo, so ComboBox定義名_SelectedIndexChanged_1 ignores
        ' this change and the load happens on the next line instead.
        ComboBox定義名.Text = Me.ボタン定義
        読み込み設定(ボタン定義)
        初期化中 = False
    End Sub

    Private Sub 読み込み設定(定義名 As String)
        ' An unknown or unreadable name leaves every control as it was.
        If Not ボタン情報.読込(定義名) Then Exit Sub

        読み込み中 = True
        With ボタン情報
            TextBox説明.Text = .説明
            ComboBoxFlatStyle.Text = .FlatStyle.ToString
            ComboBoxアイコン配置.Text = .TextimageRelation_toString(.TextImageRelation)
            ComboBoxアイコン位置.Text = .ContentAlignment_toString(.ImageAlign)
            ComboBoxテキスト位置.Text = .ContentAlignment_toString(.textAlign)
            NumericUpDown格子枠幅.Value = .格子幅
            NumericUpDown_Flat枠幅.Value = .枠幅

            色ボタン設定()
            格子色設定()
            フラットスタイルをボタンに反映()
            テキスト設定()
            サンプル設定(1)
        End With
        読み込み中 = False
    End Sub

    ''' <summary>
    ''' The grid colour is used as both border and hover colour, so hovering the swatch does not
    ''' hide it; the panel shows it as well.
    ''' </summary>
    Private Sub 格子色設定()
        Button格子枠色.FlatAppearance.BorderColor = ボタン情報.格子色
        Button格子枠色.FlatAppearance.MouseOverBackColor = ボタン情報.格子色
        Panel格子枠.BackColor = ボタン情報.格子色
    End Sub

    ''' <summary>
    ''' n picks the text colour: 0 gives black, 1 and 2 give the stored colours. Any other n keeps
    ''' the current text colour but still copies the border colour, style and width.
    ''' </summary>
    Private Sub サンプル設定(n As Integer)
        With ボタン情報
            Select Case n
                Case 0
                    Buttonサンプル.ForeColor = Color.Black

                Case 1
                    Buttonサンプル.ForeColor = .foreColor1
                Case 2
                    Buttonサンプル.ForeColor = .foreColor2
            End Select
            Buttonサンプル.FlatAppearance.BorderColor = .枠色
            Buttonサンプル.FlatStyle = .FlatStyle
            Buttonサンプル.FlatAppearance.BorderSize = .枠幅
        End With
    End Sub

    ''' <summary>
    ''' Scales the folder64 resource to a square of IconSize times 解像度倍数, e.g. 32 at 1.5 gives 48 by
    ''' 48. The Double product is converted to Integer implicitly for Size.
    ''' </summary>
    Private Function GetIconImage(IconSize As Integer) As Image
        Dim iSiz = IconSize * 解像度倍数
        Return New Bitmap(My.Resources.folder64, New Size(iSiz, iSiz))

    End Function

    Private Sub フラットスタイルをボタンに反映()
        Dim sty = ボタン情報.FlatStyle
        Buttonサンプル.FlatStyle = sty
        Button文字色1.FlatStyle = sty
        Button文字色2.FlatStyle = sty
        Button文字色3.FlatStyle = sty
        Button背景色0.FlatStyle = sty
        Button背景色1.FlatStyle = sty
        Button背景色2.FlatStyle = sty
        Button背景色3.FlatStyle = sty
        ' Border width and border colour only affect Flat buttons, so their controls are shown
        ' only for that style.
        Dim isFlat = (sty = FlatStyle.Flat)
        Label_Flat枠幅.Visible = isFlat
        NumericUpDown_Flat枠幅.Visible = isFlat
        Button枠色.Visible = isFlat

        色ボタン設定()

    End Sub

    ''' <summary>
    ''' Repaints every swatch from ボタン情報 and then calls 適用 directly, so this saves and notifies the
    ''' launcher at once without the timer and without the 読み込み中 check.
    ''' </summary>
    Private Sub 色ボタン設定()
        色ボタン設定0(Button背景色0)
        色ボタン設定0(Button枠色)
        色ボタン設定1(Button背景色1)
        色ボタン設定1(Button文字色1)
        色ボタン設定2(Button背景色2)
        色ボタン設定2(Button文字色2)
        色ボタン設定3(Button背景色3)
        色ボタン設定3(Button文字色3)

        適用()
    End Sub

    ''' <summary>
    ''' Slot 0 has only a background colour. Button枠色 also uses it, so that swatch shows backColor0
    ''' outlined in the border colour.
    ''' </summary>
    Private Sub 色ボタン設定0(b As Button)
        With ボタン情報
            b.BackColor = .backColor0
            b.FlatAppearance.BorderColor = .枠色
            b.FlatAppearance.BorderSize = .枠幅
        End With
    End Sub

    ''' <summary>
    ''' Slots 1 to 3 follow the same pattern, and both the background swatch and the text swatch of
    ''' a slot show the full fore and back pair.
    ''' </summary>
    Private Sub 色ボタン設定1(b As Button)
        With ボタン情報
            b.ForeColor = .foreColor1
            b.BackColor = .backColor1
            b.FlatAppearance.BorderColor = .枠色
            b.FlatAppearance.BorderSize = .枠幅
        End With
    End Sub
    Private Sub 色ボタン設定2(b As Button)
        With ボタン情報
            b.ForeColor = .foreColor2
            b.BackColor = .backColor2
            b.FlatAppearance.BorderColor = .枠色
            b.FlatAppearance.BorderSize = .枠幅
        End With
    End Sub
    Private Sub 色ボタン設定3(b As Button)
        With ボタン情報
            b.ForeColor = .foreColor3
            b.BackColor = .backColor3
            b.FlatAppearance.BorderColor = .枠色
            b.FlatAppearance.BorderSize = .枠幅
        End With
    End Sub


    ''' <summary>
    ''' Hover preview of one colour slot on the sample; slot 0 uses gray text. An n of 3 matches no
    ''' Case, so only the border colour changes.
    ''' </summary>
    Private Sub サンプル色設定(n As Integer)
        With Buttonサンプル
            .FlatAppearance.BorderColor = ボタン情報.枠色
            Select Case n
                Case 0
                    .ForeColor = Color.Gray
                    .BackColor = ボタン情報.backColor0
                Case 1
                    .ForeColor = ボタン情報.foreColor1
                    .BackColor = ボタン情報.backColor1
                Case 2
                    .ForeColor = ボタン情報.foreColor2
                    .BackColor = ボタン情報.backColor2
            End Select
        End With
    End Sub
    ''' <summary>
    ''' The dialog writes the chosen colour onto the swatch, and this line reads it back into ボタン情報.
    ''' On Cancel the swatch keeps its old colour, so the stored value is unchanged.
    ''' </summary>
    Private Sub Button文字色1_Click(sender As Object, e As EventArgs) Handles Button文字色1.Click
        SetForeColor(Button文字色1)
        ボタン情報.foreColor1 = Button文字色1.ForeColor
        色ボタン設定()
    End Sub
    Private Sub Button文字色2_Click(sender As Object, e As EventArgs) Handles Button文字色2.Click
        SetForeColor(Button文字色2)
        ボタン情報.foreColor2 = Button文字色2.ForeColor
        色ボタン設定()
    End Sub
    Private Sub Button文字色3_Click(sender As Object, e As EventArgs) Handles Button文字色3.Click
        SetForeColor(Button文字色3)
        ボタン情報.foreColor3 = Button文字色3.ForeColor
        色ボタン設定()
    End Sub
    ''' <summary>
    ''' Opens the dialog on the swatch's current colour. Only OK changes the swatch and the sample
    ''' and queues an apply.
    ''' </summary>
    Private Sub SetForeColor(button As Button)
        With ColorDialog1
            .Color = button.ForeColor
            .FullOpen = True
            If .ShowDialog = DialogResult.OK Then
                Buttonサンプル.ForeColor = .Color
                button.ForeColor = .Color
                適用依頼()
            End If
        End With
    End Sub


    Private Sub Button背景色0_Click(sender As Object, e As EventArgs) Handles Button背景色0.Click
        SetBackColor(Button背景色0)
        ボタン情報.backColor0 = Button背景色0.BackColor
        色ボタン設定()
    End Sub

    Private Sub Button背景色1_Click(sender As Object, e As EventArgs) Handles Button背景色1.Click
        SetBackColor(Button背景色1)
        ボタン情報.backColor1 = Button背景色1.BackColor
        色ボタン設定()
    End Sub

    Private Sub Button背景色2_Click(sender As Object, e As EventArgs) Handles Button背景色2.Click
        SetBackColor(Button背景色2)
        ボタン情報.backColor2 = Button背景色2.BackColor
        色ボタン設定()
    End Sub
    Private Sub Button背景色3_Click(sender As Object, e As EventArgs) Handles Button背景色3.Click
        SetBackColor(Button背景色3)
        ボタン情報.backColor3 = Button背景色3.BackColor
        色ボタン設定()
    End Sub
    Private Sub SetBackColor(button As Button)
        With ColorDialog1
            .Color = button.BackColor
            .FullOpen = True
            If .ShowDialog = DialogResult.OK Then
                button.BackColor = .Color
                Buttonサンプル.BackColor = .Color
                適用依頼()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The border colour is read back from FlatAppearance because Set枠色 writes it there.
    ''' </summary>
    Private Sub Button境色0_Click(sender As Object, e As EventArgs) Handles Button枠色.Click
        Set枠色(Button枠色)
        ボタン情報.枠色 = Button枠色.FlatAppearance.BorderColor
        色ボタン設定()
    End Sub

    Private Sub Set枠色(button As Button)
        With ColorDialog1
            .Color = button.FlatAppearance.BorderColor
            .FullOpen = True
            If .ShowDialog = DialogResult.OK Then
                button.FlatAppearance.BorderColor = .Color
                Buttonサンプル.FlatAppearance.BorderColor = .Color
                適用依頼()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Set枠色 also paints the sample's border in the grid colour. 格子色設定 updates only the grid
    ''' controls, so the sample keeps that border until the next swatch repaint.
    ''' </summary>
    Private Sub Button格子枠色_Click(sender As Object, e As EventArgs) Handles Button格子枠色.Click
        Set枠色(Button格子枠色)
        ボタン情報.格子色 = Button格子枠色.FlatAppearance.BorderColor
        格子色設定()
        適用依頼()
    End Sub

    Private Sub Button文字色1_MouseEnter(sender As Object, e As EventArgs) Handles Button文字色1.MouseEnter
        サンプル色設定(1)
    End Sub

    Private Sub Button背景色1_MouseEnter(sender As Object, e As EventArgs) Handles Button背景色1.MouseEnter
        サンプル色設定(1)
    End Sub

    Private Sub Button文字色2_MouseEnter(sender As Object, e As EventArgs) Handles Button文字色2.MouseEnter
        サンプル色設定(2)
    End Sub

    Private Sub Button背景色2_MouseEnter(sender As Object, e As EventArgs) Handles Button背景色2.MouseEnter
        サンプル色設定(2)
    End Sub
    Private Sub Button背景色3_MouseEnter(sender As Object, e As EventArgs) Handles Button背景色3.MouseEnter
        サンプル色設定(3)
    End Sub
    Private Sub Button文字色3_MouseEnter(sender As Object, e As EventArgs) Handles Button文字色3.MouseEnter
        サンプル色設定(3)
    End Sub

    Private Sub Button背景色0_MouseEnter(sender As Object, e As EventArgs) Handles Button背景色0.MouseEnter
        サンプル色設定(0)

    End Sub

    Private Sub Button境色0_MouseEnter(sender As Object, e As EventArgs) Handles Button枠色.MouseEnter
        サンプル色設定(0)
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub Button境色1_MouseEnter(sender As Object, e As EventArgs)
        サンプル色設定(1)
    End Sub
    Private Sub Button境色2_MouseEnter(sender As Object, e As EventArgs)
        サンプル色設定(2)
    End Sub

    Private Sub NumericUpDown格子枠幅_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown格子枠幅.ValueChanged
        ボタン情報.格子幅 = CInt(NumericUpDown格子枠幅.Value)
        適用依頼()
    End Sub

    Private Sub ComboBoxテキスト位置_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxテキスト位置.SelectedIndexChanged
        With ボタン情報
            ' Parses the combo text with the reverse of the ContentAlignment_toString conversion
            ' used in 読み込み設定.
            .textAlign = .ContentAlignment_FromString(ComboBoxテキスト位置.Text)
            Buttonサンプル.TextAlign = .textAlign
            適用依頼()
        End With
    End Sub

    Private Sub ComboBoxアイコン位置_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxアイコン位置.SelectedIndexChanged
        With ボタン情報
            .ImageAlign = .ContentAlignment_FromString(ComboBoxアイコン位置.Text)
            Buttonサンプル.ImageAlign = .ImageAlign
            適用依頼()
        End With
    End Sub

    Private Sub ComboBoxアイコン配置_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxアイコン配置.SelectedIndexChanged
        With ボタン情報
            .TextImageRelation = .TextimageRelation_FromString(ComboBoxアイコン配置.Text)
            Buttonサンプル.TextImageRelation = .TextImageRelation
            適用依頼()
        End With
    End Sub


    ''' <summary>
    ''' フラットスタイルをボタンに反映 already applies through 色ボタン設定; 適用依頼 then schedules one more apply when the
    ''' timer ticks.
    ''' </summary>
    Private Sub ComboBoxFlatStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxFlatStyle.SelectedIndexChanged
        With ボタン情報
            .FlatStyle = .FlatStyle_FromString(ComboBoxFlatStyle.Text)
            フラットスタイルをボタンに反映()
            適用依頼()
        End With
    End Sub

    Private Sub ComboBoxサンプルテキスト_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxサンプルテキスト.TextChanged
        テキスト設定()
    End Sub

    Private Sub テキスト設定()
        Buttonサンプル.Text = ComboBoxサンプルテキスト.Text
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub CheckBoxスペースで改行_CheckedChanged(sender As Object, e As EventArgs)
        テキスト設定()
        適用依頼()
    End Sub

    Private Sub NumericUpDown_Flat枠幅_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_Flat枠幅.ValueChanged
        ボタン情報.枠幅 = CInt(NumericUpDown_Flat枠幅.Value)
        Buttonサンプル.FlatAppearance.BorderSize = ボタン情報.枠幅
        色ボタン設定()
        ' At zero width Button枠色 is hidden even in Flat style, but a later style change shows it
        ' again based on the style alone.
        Button枠色.Visible = (ボタン情報.枠幅 > 0)
        適用依頼()
    End Sub

    ''' <summary>
    ''' Scales both sides by 解像度倍数, e.g. 100 by 40 at 1.25 gives 125 by 50.
    ''' </summary>
    Private Function Size計算(siz As Size) As Size
        Return New Size(siz.Width * 解像度倍数, siz.Height * 解像度倍数)
    End Function

    Private Sub Button閉じる_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' A new name is written only after OK; it then refreshes the list and becomes ボタン定義. On Cancel
    ''' nothing is written and ボタン定義 keeps the old name. An existing name is overwritten without
    ''' asking.
    ''' </summary>
    Private Sub 保存()
        Dim 定義名 = ComboBox定義名.Text
        If Not ボタン情報.Exist(定義名) Then
            If MsgBoxOkCancel("ボタン定義「" & 定義名 & "」を新規追加します", "追加確認") = DialogResult.OK Then
                ボタン情報.書込(定義名)
                ボタン情報.SetComboBox(ComboBox定義名)
                Me.ボタン定義 = 定義名
            End If
        Else
            ボタン情報.書込(定義名)
        End If
    End Sub

    ''' <summary>
    ''' Works as a debounce: any number of requests before the tick lead to one apply. Requests are
    ''' dropped while the form cannot take focus or while 読み込み中 is set.
    ''' </summary>
    Private Sub 適用依頼()
        If Not Me.CanFocus Then Exit Sub
        If Not 読み込み中 Then Timer適用.Start()
    End Sub

    Private Sub Timer適用_Tick(sender As Object, e As EventArgs) Handles Timer適用.Tick
        ' Stopping first makes each start fire once; the next request restarts it.
        Timer適用.Stop()
        適用()
    End Sub

    Private Sub 適用()
        ' Repeats the focus guard because 色ボタン設定 calls here without going through 適用依頼.
        If Not Me.CanFocus Then Exit Sub

        保存()
        ' Uses ボタン定義, which 保存 changes only when a new name is confirmed.
        Me.Formランチャ.ボタン種別変更(ボタン定義)

        Me.Activate()
    End Sub

    Private Sub ComboBox定義名_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ComboBox定義名.SelectedIndexChanged
        ' The focus test limits this to a user's choice, so list refills in 初期化 do not reload. 適用
        ' right after the load writes the loaded values back under the same name.
        If ComboBox定義名.Focused And ComboBox定義名.SelectedIndex >= 0 Then
            Dim 定義名 = ComboBox定義名.Text
            ボタン定義 = 定義名
            読み込み設定(定義名)
            適用()
        End If
    End Sub

    Private Sub Buttonボタン定義_Click(sender As Object, e As EventArgs) Handles Buttonボタン定義.Click
        ProcessStart(SettingsFolder_LauncherButtonDef)
    End Sub

    ''' <summary>
    ''' Trims, then turns separators into CRLF: semicolons always, and half- and full-width spaces
    ''' only when スペースで改行 is True. E.g. " A B;C " with True gives A, B and C on three lines, and
    ''' with False gives "A B" and "C".
    ''' </summary>
    Public Function 文字列整形(text As String, スペースで改行 As Boolean) As String
        Dim 文字列 = text.Trim
        If スペースで改行 Then
            文字列 = Replace(文字列, " ", vbCrLf)
            文字列 = Replace(文字列, "　", vbCrLf)
        End If
        文字列 = Replace(文字列, ";", vbCrLf)
        Return 文字列
    End Function

    Private Sub ComboBox定義名_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ComboBox定義名.KeyPress

    End Sub

    ''' <summary>
    ''' Reloads after writing so the list includes a newly added name and the controls show what was
    ''' stored.
    ''' </summary>
    Private Sub Button保存_Click(sender As Object, e As EventArgs) Handles Button保存.Click
        保存()
        初期化()

    End Sub

    ''' <summary>
    ''' Each keystroke requests an apply, and the timer merges a burst of keystrokes into one save.
    ''' </summary>
    Private Sub TextBox説明_TextChanged(sender As Object, e As EventArgs) Handles TextBox説明.TextChanged
        ボタン情報.説明 = TextBox説明.Text
        適用依頼()
    End Sub

    Private Sub Labelフォント情報_Click(sender As Object, e As EventArgs)

    End Sub

End Class
