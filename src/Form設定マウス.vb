''' <summary>
''' Edits the mouse-action definitions stored under one setting name. Each entry is keyed by a
''' modifier bit set, a mouse-button index and a gesture index, and holds a popup label, a function
''' symbol and that function's text. On load the form fetches or creates the definition object DA
''' for 設定名 and fills the combo boxes. It then lists DA's entries sorted by button, modifiers and
''' gesture, and loads the first entry into the editors. Choosing an entry copies its key and values
''' into the checkboxes, combos and text boxes; user edits to the key clear the selection, so the
''' register button switches between new, update, duplicate and refused states. Registering, pasting
''' and deleting all go through DA and rebuild the list, and closing the form writes DA back under
''' 設定名.
''' </summary>
Public Class Form設定マウス
    ''' <summary>
    ''' Must be assigned by the caller before the form loads; it picks or creates the stored
    ''' definition, and "＊" combined with button 2, no modifiers and gesture 0 refuses registration.
    ''' </summary>
    Public 設定名 As String

    ''' <summary>
    ''' Definition object for 設定名; every add, update, delete, lookup and the final write go through
    ''' it.
    ''' </summary>
    Private DA As Module呼出.アプリ別機能
    ''' <summary>
    ''' True when 設定名 had no stored definition and Ks_Add created one during load.
    ''' </summary>
    Private isNew定義 As Boolean
    ''' <summary>
    ''' Backing list bound to the ListBox; 定義済リスト表示 replaces it on every refresh.
    ''' </summary>
    Private 設定リスト As List(Of Module呼出.ListBox設定定義) = New List(Of Module呼出.ListBox設定定義)()
    ''' <summary>
    ''' Function symbol being edited; it can hold the underscore forms such as _K that Input機能リンク名
    ''' produces.
    ''' </summary>
    Private 選択機能記号 As String

    Private Sub Form設定_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Order matters: the function combo must be filled before 設定名指定 sets its index to 4 for a
        ' new definition, and DA must exist before 初期表示 lists its entries.
        Formをマウス位置に配置(Me, -16)
        機能種別listup()
        設定名指定()
        初期表示()
    End Sub

    Private Sub 設定名指定()
        ' A known name loads its definition and shows a blue label; an unknown name gets a new one
        ' from Ks_Add and a fuchsia label, with the editors starting at function index 4 and Shift
        ' checked.
        If Ks_Exist(設定名) Then
            DA = Ks_Getアプリ別機能(設定名)
            isNew定義 = False
            Label設定名.ForeColor = Color.Blue
        Else
            DA = Ks_Add(設定名)
            isNew定義 = True
            Label設定名.ForeColor = Color.Fuchsia

            ComboBox機能種別.SelectedIndex = 4
            CheckBox_Shift.Checked = True
        End If
    End Sub

    Private Sub 機能種別listup()
        With ComboBox機能種別
            .Items.Clear()
            ' Ten entries, indices 0 to 9, each named through IxTo記号 and then 記号to機能名, so a combo
            ' index is also an IxTo記号 index; 機能種別のselected記号 and Set機能 rely on this.
            For i As Integer = 0 To 9
                Dim 機能記号 As String = IxTo記号(i)
                .Items.Add(記号to機能名(機能記号))
            Next
        End With
    End Sub

    Private Sub Form設定KB_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' DA is written back on every close, so add, update, paste and delete need no separate
        ' save step.
        DA.Write(設定名)
    End Sub

    Private Sub 初期表示()
        Label設定名.Text = 設定名

        ' Both combos are filled before the list is shown, because selecting the first entry sets
        ' their SelectedIndex from its key.
        ComboBoxボタン_初期化()
        ComboBoxジェスチャー_初期化()
        定義済リスト表示()

        ' An empty definition leaves the editors at their defaults with nothing selected.
        If ListBox定義リスト.Items.Count > 0 Then
            ListBox定義リスト.SelectedIndex = 0
            ListBox定義リスト選択動作()
        End If
    End Sub

    Private Sub 定義済リスト表示()
        ' A new List each time, so the ListBox binds afresh; under Mono, a reused List emptied by the
        ' last delete kept its old position and selecting it threw.
        ListBox定義リスト.DataSource = Nothing

        ' Each stored key becomes a ListBox設定定義 whose display text and symbols are filled by
        ' DA.SetListBox表現; the owner-draw handler reads those fields.
        Dim obds As OptBotDrg() = DA.GetOBDs
        設定リスト = New List(Of Module呼出.ListBox設定定義)()
        For Each obd As OptBotDrg In obds
            Dim action As ListBox設定定義
            action = New ListBox設定定義
            DA.SetListBox表現(action, obd)
            設定リスト.Add(action)
        Next
        設定リスト.Sort(Function(a0, a1) Compare(a0, a1))

        ListBox定義リスト.DataSource = 設定リスト
    End Sub
    ''' <summary>
    ''' Orders entries by bot×100 + opt×10 + drg, so button sorts first, then modifier bits, then
    ''' gesture. For example, bot 2, opt 5 (Shift+Alt), drg 1 gives 251, which sorts after bot 2,
    ''' opt 0, drg 3 at 203. The digits stay apart while opt and drg are below 10, and opt tops out
    ''' at 7. A Nothing item sorts first.
    ''' </summary>
    Public Function Compare(o1 As Object, o2 As Object) As Integer
        If o1 Is Nothing AndAlso o2 Is Nothing Then Return 0
        If o1 Is Nothing Then Return -1
        If o2 Is Nothing Then Return 1

        Dim s1 As ListBox設定定義 = CType(o1, ListBox設定定義)
        Dim s2 As ListBox設定定義 = CType(o2, ListBox設定定義)

        Dim obd1 As OptBotDrg = s1.obd
        Dim obd2 As OptBotDrg = s2.obd

        Dim id1 As Integer = obd1.GetBot * 100 + obd1.GetOpt * 10 + obd1.GetDrg
        Dim id2 As Integer = obd2.GetBot * 100 + obd2.GetOpt * 10 + obd2.GetDrg

        Return id1 - id2
    End Function

    Private Sub ListBox定義リスト_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox定義リスト.DrawItem
        'DrawModeプロパティをOwnerDrawFixedにする必要がある
        Dim id As Integer = e.Index
        ' -1 arrives when there is no item to draw.
        If id = -1 Then
            'アイテムがない場合
            Return
        End If
        ' Layout: a selected row gets a blend of white and light blue, the text is indented by one
        ' item height when Drg記号 is not empty, the function icon is scaled to an item-height
        ' square at the right edge, and a sky-blue line separates the rows.
        Dim obj As Object = DirectCast(sender, ListBox).Items(id)
        'オーナードローを行うリストボックスの取得
        Dim enableItemColor As Color = Color.Black
        Dim selectedItemBackColor As Color = Color.LightBlue
        Dim disableItemBackColor As Color = Color.White

        Dim listData As ListBox設定定義 = CType(obj, ListBox設定定義)

        Dim strText As String = listData.list表現
        Dim strText_機能記号 As String = listData.機能記号

        '項目の描画
        Dim rcItem As Rectangle = e.Bounds
        Dim x As Integer = rcItem.X, y As Integer = rcItem.Y,
        w As Integer = rcItem.Width, h As Integer = rcItem.Height

        Dim ForeColor As Color = enableItemColor
        Dim BackColor As Color = disableItemBackColor
        Dim textHeight As Integer = ListBox定義リスト.ItemHeight

        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            '選択されている場合は、戻り値により色を変える
            BackColor = 色混合(disableItemBackColor, selectedItemBackColor)
        Else
        End If
        '項目の背景を描く
        Dim bckBrush As New SolidBrush(BackColor)
        e.Graphics.FillRectangle(bckBrush, x + 1, y + 1, w - 2, h - 2)
        bckBrush.Dispose()

        '文字を描画する
        Dim x2 As Integer = x
        If listData.Drg記号 <> "" Then
            x2 = x + textHeight
        End If

        Dim foreBrush As New SolidBrush(ForeColor)
        e.Graphics.DrawString(strText, e.Font, foreBrush,
                              New RectangleF(CSng(x2), CSng(y + 1), CSng(w - 2), CSng(h - 1)))
        foreBrush.Dispose()

        '種類記号を描く
        Dim img As Image = 機能Iamge(strText_機能記号)
        'imageの高さ、ひとまず、textHeightにあわせて拡大
        e.Graphics.DrawImage(img, New Rectangle(x + w - textHeight, y + 1, textHeight, textHeight))

        '描画された項目の下に横線を描画する
        Dim y0 As Integer = y + h - 1
        e.Graphics.DrawLine(Pens.SkyBlue,
                            x, y0, x + w - 1, y0)
    End Sub

    Private Sub ComboBoxボタン_初期化()
        ' Button names come from a comma-separated resource, and no item is selected, so 設定登録 does
        ' nothing until a button is picked or loaded from an entry.
        Dim buf = Split(My.Resources.マウスボタン名, ",")

        With ComboBoxボタン
            .Items.Clear()
            .Items.AddRange(buf)
        End With
    End Sub

    Private Sub ComboBoxジェスチャー_初期化()
        With ComboBoxジェスチャー
            .Items.Clear()
            ' Index 0 gives the plain drg 0 entry; 設定登録 and 貼付 treat drg > 0 as a gesture entry.
            .Items.AddRange(Drg名)
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub ListBox定義リスト_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox定義リスト.SelectedIndexChanged
        Dim index As Integer = ListBox定義リスト.SelectedIndex
        ' Copy and delete are offered only while an entry is selected. Index -1 comes from the
        ' key-edit handlers and from clearing the list, and it leaves the editors as they are.
        Dim visibility As Boolean = index >= 0
        Button削除.Visible = visibility
        Button_複写.Visible = visibility

        If Not visibility Then Return

        ListBox定義リスト選択動作()
    End Sub

    Private Sub ListBox定義リスト選択動作()
        ' Loads the selected entry's stored values from DA into the editors.
        Dim obd As OptBotDrg = GetSelectedObd()
        Dim d As S表示と機能 = DA.GetD(obd)
        選択による反映(obd, d)
    End Sub

    Private Function GetSelectedObd() As OptBotDrg
        Dim listData As ListBox設定定義 = CType(ListBox定義リスト.SelectedItem, ListBox設定定義)
        Return listData.obd
    End Function

    Private Sub 選択による反映(obd As OptBotDrg, d As S表示と機能)
        ' Setting Checked and SelectedIndex in code raises CheckedChanged and SelectedIndexChanged
        ' but not Click or DropDownClosed. Loading an entry therefore refreshes colours without
        ' clearing the list selection, and the state shown is 更新登録.
        Dim opt As Integer = obd.GetOpt
        Dim bot As Integer = obd.GetBot
        Dim drg As Integer = obd.GetDrg

        Shift類CheckByInt(opt)
        ComboBoxボタン.SelectedIndex = bot
        ComboBoxジェスチャー.SelectedIndex = drg

        選択機能記号 = d.機能記号
        Set機能(d.機能記号, d.機能文字列)
        TextBoxポップ表示.Text = d.表示

        設定登録の表記反映()

        Button設定登録.Visible = True

    End Sub
    Public Sub Set機能(機能記号 As String, 機能文字列 As String)
        ' The combo's change handler runs 機能別設定 with the combo's symbol, and then it runs again
        ' here with the given symbol. The text is assigned last, so the M case sees the previous
        ' text.
        ComboBox機能種別.SelectedIndex = 記号toIx(機能記号)
        機能別設定(機能記号)
        TextBox機能設定.Text = 機能文字列
    End Sub

    Private Sub 機能別設定(機能記号 As String)
        With TextBox機能設定
            ' Made visible first so that only the N case ends up hidden. K, W and E get a
            ' multiline box with the editor button, L gets only the link button, and F gets only
            ' the editor button. M gets the link button, plus the editor button when text is
            ' present; any other symbol gets both buttons.
            .Visible = True
            Select Case 機能記号
                Case "N"
                    .Visible = False
                    Button機能編集.Visible = False
                    Buttonリンク変更.Visible = False
                Case "K", "W", "E"
                    .Multiline = True
                    Button機能編集.Visible = True
                    Buttonリンク変更.Visible = False
                Case "L"
                    .Multiline = False
                    Button機能編集.Visible = False
                    Buttonリンク変更.Visible = True
                Case "M"
                    .Multiline = False
                    If TextBox機能設定.Text <> "" Then Button機能編集.Visible = True
                    Buttonリンク変更.Visible = True
                Case "F"
                    .Multiline = False
                    Button機能編集.Visible = True
                    Buttonリンク変更.Visible = False
                Case Else
                    .Multiline = False
                    Button機能編集.Visible = True
                    Buttonリンク変更.Visible = True
            End Select
        End With
    End Sub
    Private Sub 設定登録の表記変更()
        ' Deselecting first makes 設定登録の表記反映 treat the edited key as a new entry and check it
        ' against DA for duplicates.
        ListBox定義リスト.SelectedIndex = -1
        設定登録の表記反映()
    End Sub
    Private Sub 設定登録の表記反映()
        ' Possible outcomes: key bot 2, opt 0, drg 0 shows red and, for 設定名 "＊", offers no
        ' register button and only 登録禁止; for other names it shows 危険な登録. Otherwise, with no
        ' selection, a key already in DA shows red 登録済 with the button hidden because msgtxt stays
        ' empty, and a new key shows blue 新規登録. With a selection it shows 更新登録.
        Dim opt As Integer = Shift類CheckedToInt()
        Dim bot As Integer = ComboBoxボタン.SelectedIndex
        Dim drg As Integer = ComboBoxジェスチャー.SelectedIndex

        Dim color As Color = Color.Black
        Dim msgtxt As String = ""
        Dim btntxt As String = ""

        If bot = 2 And opt = 0 And drg = 0 Then
            color = Color.Red
            If 設定名 = "＊" Then
                btntxt = "登録禁止"
            Else
                btntxt = "危険なマウス操作"
                msgtxt = "危険な登録"
            End If
        Else
            If ListBox定義リスト.SelectedIndex = -1 Then
                If DA.Exist(opt, bot, drg) Then
                    btntxt = "登録済"
                    color = Color.Red
                Else
                    msgtxt = "新規登録"
                    color = Color.Blue
                End If
            Else
                msgtxt = "更新登録"
                color = Color.Black
            End If
        End If

        ' Runs before the visibility line because each ShiftColor call ends in 更新依頼, which also
        ' sets Button設定登録.Visible and would otherwise override the result here.
        AllShiftColor()
        Button設定登録.ForeColor = color
        Button設定登録.Text = msgtxt
        Button設定登録.Visible = msgtxt <> ""
        Button_Msg.Text = btntxt
        Button_Msg.ForeColor = color
    End Sub

    Private Sub ListBox定義リストの選択()
        Dim opt As Integer = Shift類CheckedToInt()
        Dim bot As Integer = ComboBoxボタン.SelectedIndex
        Dim drg As Integer = ComboBoxジェスチャー.SelectedIndex

    End Sub

    Private Sub ListBox定義リスト_KeyDown(sender As Object, e As KeyEventArgs) Handles ListBox定義リスト.KeyDown
        ' KeyData includes the modifiers, so only Ctrl+C and Ctrl+V match, and Delete matches only
        ' without modifiers.
        Select Case e.KeyData
            Case Keys.C Or Keys.Control
                複写()
            Case Keys.V Or Keys.Control
                貼付()
            Case Keys.Delete
                削除()
        End Select

    End Sub

    ''' <summary>
    ''' Clipboard text is the prefix followed by DA's one-line text for the entry, with trailing CR
    ''' and LF removed; 貼付 and Clip有り recognise copied entries only by that prefix.
    ''' </summary>
    Private Sub 複写()
        If ListBox定義リスト.SelectedIndex < 0 Then Exit Sub
        Dim obd As OptBotDrg = GetSelectedObd()
        Dim s As String = 接頭語 & DA.Get行string(obd).TrimEnd(ControlChars.Cr, ControlChars.Lf)
        Clipboard.SetText(s)
    End Sub
    ''' <summary>
    ''' Three characters: the 0x1F control character, ☞ and a tab.
    ''' </summary>
    Private Const 接頭語 As String = ChrW(&H1F) & "☞" & vbTab
    Private Sub 貼付()
        Dim buf As String = Clipboard.GetText
        ' The 3 here and Mid(buf, 4) both match the prefix's three characters; any other clipboard
        ' text is ignored.
        If B_Left(buf, 3) <> 接頭語 Then Return

        buf = Mid(buf, 4)

        Dim r = New Module呼出.行read(buf)
        ' Text that 行read cannot parse is dropped without a message.
        If Not r.OKdata Then

            Return
        End If

        Dim obd As OptBotDrg = r.OBD
        ' A key already in DA is not overwritten: its pasted values only go into the editors, to
        ' be stored by registering. A new key is added at once.
        If DA.既存(obd) Then
            Dim d As S表示と機能 = r.S表示と機能
            選択による反映(obd, d)
        Else
            DA.追加(obd, r.S表示と機能)
            ' As 設定登録 does, a gesture entry gets the plain entry of its button and modifiers.
            If obd.GetDrg > 0 AndAlso Not DA.Exist(obd.GetOpt, obd.GetBot, 0) Then DA.SetKeyData(obd.GetOpt, obd.GetBot, 0, "", "", "")
            定義済リスト表示()
        End If
    End Sub

    Private Sub ListBox定義リスト_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListBox定義リスト.KeyPress
        ' Swallows the character event while Ctrl is held, so Ctrl+C and Ctrl+V are not also taken
        ' by the list as typed characters.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            e.Handled = True
        End If

    End Sub

    '   ListBoxメニュー
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Paste is enabled only when the clipboard text starts with the copy prefix.
        ToolStripMenuItem貼付け.Enabled = Clip有り()
    End Sub

    Private Sub ToolStripMenuItem削除_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem削除.Click
        削除()
    End Sub

    Private Sub ToolStripMenuItem_コピー_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_コピー.Click
        複写()
    End Sub

    Private Sub ToolStripMenuItem貼付け_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem貼付け.Click
        貼付()
    End Sub

    Private Sub Button_複写_Click(sender As Object, e As EventArgs) Handles Button_複写.Click
        複写()
    End Sub

    Private Sub Button貼付_Click(sender As Object, e As EventArgs) Handles Button貼付.Click
        貼付()
    End Sub

    Private Sub Button貼付_MouseEnter(sender As Object, e As EventArgs) Handles Button貼付.MouseEnter
        ' On hover the button text turns dark grey when the clipboard holds no copied entry; the
        ' button still responds, and 貼付 ignores other text.
        If Clip有り() Then
            Button貼付.ForeColor = Color.Black
        Else
            Button貼付.ForeColor = Color.DarkGray
        End If
    End Sub

    Private Function Clip有り() As Boolean
        Dim buf As String = Clipboard.GetText
        Return B_Left(buf, 3) = 接頭語

    End Function

    Private Sub 設定登録()

        Dim opt As Integer = Shift類CheckedToInt()
        Dim bot As Integer = ComboBoxボタン.SelectedIndex
        Dim drg As Integer = ComboBoxジェスチャー.SelectedIndex
        ' With no button or gesture chosen (index -1, as after Buttonクリア) nothing is stored.
        If bot = -1 Or drg = -1 Then
            Return
        End If

        Dim 表示 As String = TextBoxポップ表示.Text
        Dim 機能記号 As String = 機能種別のselected記号()
        Dim 機能名 As String = 改行をCrLfに(TextBox機能設定.Text)

        Dim d As S表示と機能 = New S表示と機能(表示, 機能記号, 機能名)
        Dim obd As OptBotDrg = New OptBotDrg(opt, bot, drg)

        ' The same key updates, otherwise it is added; for example, Ctrl with button 1 and gesture
        ' 3 is the key (2, 1, 3).
        If DA.既存(obd) Then
            DA.更新(obd, d)
        Else
            DA.追加(obd, d)
        End If

        ' Storing (opt, bot, 3) also creates (opt, bot, 0) with an empty label, symbol and text
        ' when missing, so each gesture's button and modifiers also appear as a plain entry.
        If drg > 0 Then
            If Not DA.Exist(opt, bot, 0) Then
                DA.SetKeyData(opt, bot, 0, "", "", "")
            End If
        End If

        定義済リスト表示()
        設定登録の表記反映()
    End Sub

    Private Sub Button削除_Click(sender As Object, e As EventArgs) Handles Button削除.Click
        削除()

    End Sub
    Private Sub 削除()
        ' The Delete key, the menu item and the button all end here; with nothing selected nothing
        ' is removed.
        If ListBox定義リスト.SelectedIndex < 0 Then Exit Sub
        Dim obd As OptBotDrg = GetSelectedObd()
        DA.Delete(obd)
        定義済リスト表示()
    End Sub

    Private Sub Button設定登録_Click(sender As Object, e As EventArgs) Handles Button設定登録.Click
        設定登録()
    End Sub

    '   2022/08/05
    Private Sub TextBox出力キー定義_DragEnter(sender As Object, e As DragEventArgs)
        DragDropEffectSet(e)
    End Sub
    Private Sub TextBox出力キー定義_DragDrop(sender As Object, e As DragEventArgs)
        DragDropSub(TextBox機能設定, e)
    End Sub
    '******************************************************************************
    Public Sub DragDropEffectSet(e As DragEventArgs)
        'マウスの左ボタンが離されたとき、ドロップ可能と表示
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Only file drops are accepted; DragDropSub then puts the first dropped path into the
            ' function text box.
            e.Effect = DragDropEffects.All
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Public Sub DragDropSub(textBox As TextBox, e As DragEventArgs)
        ' "FileDrop" is the same format name as DataFormats.FileDrop, so the data is the array of
        ' dropped paths.
        Dim fs = CType(e.Data.GetData("FileDrop", False), String())
        If fs.Length > 0 Then
            textBox.Text = fs(0)
        End If
    End Sub

    '
    ' shift 他の選択関数
    '
    Private Sub Shift類CheckByInt(opt As Integer)
        ' Reverse of Shift類CheckedToInt: 5 checks Shift and Alt and clears Ctrl.
        CheckBox_Shift.Checked = (opt And 1) = 1
        CheckBox_Ctrl.Checked = (opt And 2) = 2
        CheckBox_Alt.Checked = (opt And 4) = 4
    End Sub

    Private Function Shift類CheckedToString() As String
        ' Opt名 is indexed by the 0 to 7 bit value.
        Return Opt名(Shift類CheckedToInt())
    End Function

    ''' <summary>
    ''' Bit flags: Shift=1, Ctrl=2, Alt=4. Example: Shift+Alt gives 5. Shift類CheckByInt is the
    ''' inverse and must use the same bits.
    ''' </summary>
    Private Function Shift類CheckedToInt() As Integer
        Dim idx As Integer = 0
        If CheckBox_Shift.Checked Then idx = 1
        If CheckBox_Ctrl.Checked Then idx += 2
        If CheckBox_Alt.Checked Then idx += 4
        Return idx
    End Function

    Private Sub CheckBox_Alt_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Alt.CheckedChanged
        ' CheckedChanged fires for changes made in code and by the user alike, so the colours
        ' follow 選択による反映 and Buttonクリア too; only the Click handlers below, raised by user clicks,
        ' clear the list selection.
        ShiftColor(CheckBox_Alt)
    End Sub

    Private Sub CheckBox_Ctrl_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Ctrl.CheckedChanged
        ShiftColor(CheckBox_Ctrl)
    End Sub

    Private Sub CheckBox_Shift_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Shift.CheckedChanged
        ShiftColor(CheckBox_Shift)
    End Sub

    Private Sub CheckBox_Shift_Click(sender As Object, e As EventArgs) Handles CheckBox_Shift.Click
        設定登録の表記変更()
    End Sub

    Private Sub CheckBox_Ctrl_Click(sender As Object, e As EventArgs) Handles CheckBox_Ctrl.Click
        設定登録の表記変更()
    End Sub

    Private Sub CheckBox_Alt_Click(sender As Object, e As EventArgs) Handles CheckBox_Alt.Click
        設定登録の表記変更()
    End Sub

    Private Sub AllShiftColor()
        ShiftColor(CheckBox_Alt)
        ShiftColor(CheckBox_Ctrl)
        ShiftColor(CheckBox_Shift)
    End Sub

    Private Sub ShiftColor(c As CheckBox)
        ' Checked boxes show black and unchecked ones sky blue; each call also refreshes the
        ' register button through 更新依頼.
        If c.Checked Then
            c.ForeColor = Color.Black
        Else
            c.ForeColor = Color.SkyBlue
        End If
        更新依頼()
    End Sub

    ''' <summary>
    ''' Only closing the drop-down counts as a user key edit that clears the selection;
    ''' SelectedIndexChanged further down just calls 更新依頼.
    ''' </summary>
    Private Sub ComboBoxジェスチャー_DropDownClosed(sender As Object, e As EventArgs) Handles ComboBoxジェスチャー.DropDownClosed
        設定登録の表記変更()
    End Sub

    Private Sub ComboBoxボタン_DropDownClosed(sender As Object, e As EventArgs) Handles ComboBoxボタン.DropDownClosed
        設定登録の表記変更()
    End Sub

    ''' <summary>
    ''' Keeps 選択機能記号, the text box mode and the type icon in step with the function type, whether
    ''' the user picks it or Set機能 or リンク変更 sets it.
    ''' </summary>
    Private Sub ComboBox機能種別_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox機能種別.SelectedIndexChanged
        選択機能記号 = 機能種別のselected記号()
        機能別設定(選択機能記号)
        PictureBox種別記号.Image = 機能Iamge(選択機能記号)
    End Sub

    Private Sub Buttonクリア_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub PictureBox_Help_Click(sender As Object, e As EventArgs) Handles PictureBox_Help機能.Click
        Dim 機能記号 As String = 機能種別のselected記号()
        Help_by機能(機能記号)
    End Sub

    ''' <summary>
    ''' Button_Msg shows 登録済 for a key that already exists; clicking it finds and selects that
    ''' entry.
    ''' </summary>
    Private Sub Button_Msg_Click(sender As Object, e As EventArgs) Handles Button_Msg.Click
        逆select()
    End Sub

    Private Function 機能種別のselected記号() As String
        ' Converts the combo index back with IxTo記号, the same mapping 機能種別listup used to fill it.
        Return IxTo記号(ComboBox機能種別.SelectedIndex)
    End Function

    Private Sub 逆select()
        ' Linear search for the entry whose key matches the editors; selecting it raises
        ' SelectedIndexChanged, which loads the entry. With no match nothing changes.
        Dim opt As Integer = Shift類CheckedToInt()
        Dim bot As Integer = ComboBoxボタン.SelectedIndex
        Dim drg As Integer = ComboBoxジェスチャー.SelectedIndex

        With ListBox定義リスト
            For idx As Integer = 0 To .Items.Count - 1
                Dim listData As ListBox設定定義 = CType(.Items(idx), ListBox設定定義)
                Dim obd As OptBotDrg = listData.obd
                If obd.GetOpt = opt AndAlso obd.GetBot = bot AndAlso obd.GetDrg = drg Then
                    .SelectedIndex = idx
                    Return
                End If
            Next
        End With

    End Sub

    Private Sub Button設定リスト_Click(sender As Object, e As EventArgs) Handles Button設定リスト.Click
        ' Opens the manager form beside this one, non-modal, with 設定名 preselected.
        Dim frm As New Form設定MB管理
        新Formを左横に配置(Me, frm)
        With frm
            .初期選択 = 設定名
            .Show()
        End With
    End Sub

    Private Sub Buttonリンク参照_Click(sender As Object, e As EventArgs) Handles Buttonリンク変更.Click
        リンク変更()
    End Sub

    Private Sub リンク変更()
        ' F functions edit their path through FilePath編集 rather than the link dialog.
        If 選択機能記号 = "F" Then Return

        If Not Input機能リンク名() Then Return

        ' After OK the text box holds the chosen link name and 選択機能記号 may have changed. The popup
        ' label becomes the file name without its extension, passed through 全角の禁止文字を半角化, and the
        ' combo and icon follow the new symbol.
        Dim path As String = TextBox機能設定.Text
        TextBoxポップ表示.Text =
            全角の禁止文字を半角化(System.IO.Path.GetFileNameWithoutExtension(path))

        Debug.Print(選択機能記号 & " / " & CStr(記号toIx(選択機能記号)))
        ComboBox機能種別.SelectedIndex = 記号toIx(選択機能記号)
        PictureBox種別記号.Image = 機能Iamge(選択機能記号)

        更新依頼()

        マウスカーソル位置指定(Button設定登録)
    End Sub

    Private Sub Button機能設定_Click(sender As Object, e As EventArgs) Handles Button機能編集.Click
        機能編集()
    End Sub
    Private Sub 機能編集()
        ' L has no editor here; the underscore forms open the text file named in the text box,
        ' passing the symbol through B_Right(…, 1) as Input機能リンク名 does.
        Select Case 選択機能記号
            Case "K", "W", "E"
                文章編集()
            Case "M"
                メニュー編集()
            Case "L"
            Case "_K", "_W", "_E"
                リンク_テキスト編集()
            Case "F"
                FilePath編集()
        End Select
    End Sub

    Private Sub メニュー編集()
        ' The menu file path is resolved from the text box and symbol; when the file does not
        ' exist yet, the edit button is hidden instead of opening the editor.
        Dim メニューpath As String = Get正式機能path(TextBox機能設定.Text, 選択機能記号)
        If Not System.IO.File.Exists(メニューpath) Then
            'この時点では、まだ存在しない
            Button機能編集.Visible = False
            Return
        End If

        ' Non-modal, owned and topmost, placed 32 pixels right of and above this form's corner.
        With New Formメニュー設定
            .Owner = Me
            .TopMost = True
            .Left = Me.Left + 32
            .Top = Me.Top - 32
            .定義名filePath = メニューpath
            .Show()
        End With

    End Sub

    Private Sub 文章編集()
        ' Modal editor with an empty Path; only OK copies its text back, and the form is disposed
        ' either way.
        With New Form_文章入力
            .SetData(選択機能記号, TextBoxポップ表示.Text, TextBox機能設定.Text)
            .Path = ""

            If .ShowDialog() = DialogResult.OK Then
                TextBox機能設定.Text = .TextBox文章.Text
                更新依頼()
            End If
            .Dispose()
        End With
    End Sub

    Private Sub リンク_テキスト編集()
        With New Form_文章入力
            .Path = Get正式機能path(TextBox機能設定.Text, B_Right(選択機能記号, 1))
            .Show()
        End With

    End Sub

    Private Function Input機能リンク名() As Boolean
        ' On OK, M and L are kept as returned and any other symbol gets a leading underscore, the
        ' form 機能編集 matches as _K, _W and _E. Cancel leaves the text and symbol unchanged and
        ' returns False.
        Dim bk As String = TextBox機能設定.Text
        With New Form機能リスト選択
            Formをマウス位置に配置(.Panel1)
            .機能リンク名 = bk
            .機能記号 = B_Right(選択機能記号, 1)
            If .ShowDialog = DialogResult.OK Then
                TextBox機能設定.Text = .機能リンク名
                Dim r As String = .機能記号
                If r = "M" OrElse r = "L" Then
                    選択機能記号 = .機能記号
                Else
                    選択機能記号 = "_" & .機能記号
                End If
                Return True
            Else
                Return False
            End If
        End With

    End Function
    '   基本項目の設定
    Private Function FilePath編集() As String
        ' The text box holds a short path: it is expanded with Get正式パス for the dialog and
        ' shortened again with Get短縮パス. An empty result from InputFilePath leaves both text boxes
        ' unchanged.
        Dim inpath As String = ""
        Dim str As String = TextBox機能設定.Text
        If str <> "" Then
            inpath = Get正式パス(str)
        End If

        inpath = InputFilePath(inpath)

        If inpath <> "" Then
            TextBox機能設定.Text = Get短縮パス(inpath)
            TextBoxポップ表示.Text =
                System.IO.Path.GetFileNameWithoutExtension(inpath)
        End If

    End Function

    ''' <summary>
    ''' Edits to the function text, the combos and the label only re-show the register button; they
    ''' do not clear the list selection.
    ''' </summary>
    Private Sub TextBox機能設定_TextChanged(sender As Object, e As EventArgs) Handles TextBox機能設定.TextChanged
        更新依頼()
    End Sub

    Private Sub ComboBoxボタン_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxボタン.SelectedIndexChanged
        更新依頼()
    End Sub

    Private Sub ComboBoxジェスチャー_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxジェスチャー.SelectedIndexChanged
        更新依頼()
    End Sub

    Private Sub TextBoxポップ表示_TextChanged(sender As Object, e As EventArgs) Handles TextBoxポップ表示.TextChanged
        更新依頼()
    End Sub

    Private Sub TextBox機能設定_Enter(sender As Object, e As EventArgs) Handles TextBox機能設定.Enter
        ' White while focused, AliceBlue after leaving.
        TextBox機能設定.BackColor = Color.White
    End Sub

    Private Sub TextBox機能設定_Leave(sender As Object, e As EventArgs) Handles TextBox機能設定.Leave
        TextBox機能設定.BackColor = Color.AliceBlue
    End Sub

    Private Sub 更新依頼()
        ' An edit shows the register button again, but never for 登録禁止 (＊ with the plain left button).
        Button設定登録.Visible = Not (設定名 = "＊" AndAlso Shift類CheckedToInt() = 0 AndAlso ComboBoxボタン.SelectedIndex = 2 AndAlso ComboBoxジェスチャー.SelectedIndex = 0)
    End Sub

    '   Help
    Private Sub PictureBox_Help_Click_1(sender As Object, e As EventArgs) Handles PictureBox_Help.Click
        HtmlOpen("setting_mouse")
    End Sub

    Private Sub Buttonクリア_Click_1(sender As Object, e As EventArgs) Handles Buttonクリア.Click
        ' Resets the editors to a blank key with no button, which 設定登録 refuses until a button is
        ' chosen, and clears the list selection, which hides copy and delete.
        TextBoxポップ表示.Text = ""
        Button設定登録.Visible = True
        CheckBox_Shift.Checked = False
        CheckBox_Ctrl.Checked = False
        CheckBox_Alt.Checked = False
        ComboBoxボタン.SelectedIndex = -1
        ComboBoxジェスチャー.SelectedIndex = 0

        TextBox機能設定.Text = ""
        ListBox定義リスト.SelectedIndex = -1
    End Sub
End Class
