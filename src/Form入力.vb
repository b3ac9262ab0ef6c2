' Builds an input dialog at run time from a line-based description in 入力指示文 and ties its controls
' to variables held in 環境. Load parses the lines into C_項目 entries, lays out one row per entry
' with a name label and a control named "C" plus the entry's index, then sizes the form around
' them. Every change handler calls 更新時処理, which copies all control values into 環境 through 変文設定 and
' recomputes message rows. Button rows and picture drops call back into the host through
' CallBackWhen関文呼出し, after which values in 環境 are pushed back into the controls.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Public Class Form入力
    Public 式 As Class式
    Public 環境 As C実行環境

    Public 入力指示文 As String
    Public CallBackWhen関文呼出し As Action(Of String)

    ''' <summary>
    ''' Count of non-directive entries, fixed once layout starts; every index loop below runs to
    ''' this bound.
    ''' </summary>
    Private 項目数 As Integer
    Private マウス位置保存 As Point
    Private フォント As New Font("メイリオ", 9)

    ''' <summary>
    ''' Font line height in pixels; row height (sizeY) and row pitch (行間) are derived from it during
    ''' layout.
    ''' </summary>
    Private Font高 As Integer
    Private sizeY As Integer = 25
    Private 行間 As Integer = 30
    Private Const LabelX0 = 10

    Private 解像倍率 As Double = 1.0
    Private TextWide As Int32 = 300
    Private Width指定値 As Int32 = 400
    Private MaxLabelWide As Integer = 0
    Private MaxX As Integer = 0
    ''' <summary>
    ''' Layout cursor: LocationY is the current row's top, LocationX0 the column where controls
    ''' start (right of the widest label), and LocationX where the next control on the same row
    ''' goes.
    ''' </summary>
    Private LocationY As Int32
    Private LocationX0 As Int32
    Private LocationX As Int32
    ''' <summary>
    ''' Value stored in 環境 under the current entry's name, read before its control is built so the
    ''' control can show it.
    ''' </summary>
    Private 記憶値 As String = ""
    Private TextLinesが在った As Boolean = False
    Private 項目 As C_項目

    Private 項目s As New List(Of C_項目)
    Private 項目ix As Integer
    ''' <summary>
    ''' Comma-split parameters of the entry being laid out, or a single element when the parameter
    ''' starts with ":".
    ''' </summary>
    Private 項目items() As String

    ''' <summary>
    ''' Vertical anchor given to rows as they are built; switches to Bottom after the first
    ''' multi-line box, so later rows follow the form's bottom edge on resize.
    ''' </summary>
    Private 縦Anchor As AnchorStyles = AnchorStyles.Top

    Private Const C_TextBox = "T"
    Private Const C_ComboBox = "C"
    Private Const C_RadioButton = "R"
    Private Const C_Message = "M"
    Private Const C_CheckBox = "K"
    Private Const C_Numeric = "N"
    Private Const C_Date = "D"

    ''' <summary>
    ''' Scaling is read before Read runs, because a ".width" directive multiplies its value by 解像倍率.
    ''' </summary>
    Private Sub Form入力_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        解像倍率 = 解像度倍数取得(Me)
        Width指定値 = Width指定値 * 解像倍率

        マウス位置保存 = Cursor.Position
        Read()
        初期生成配置()
        If 中断指示 Then
            Close()
        End If
        '0回目の更新チェック
        更新時処理()
    End Sub

    ''' <summary>
    ''' Evaluates directive lines (".width", ".title") through 式.文字列式 at once and keeps every other
    ''' nonblank line as an entry; the caption defaults to 環境.実行名 unless ".title" overrides it.
    ''' </summary>
    Private Sub Read()
        Dim lns() As String = Split(入力指示文, vbCrLf)
        項目s.Clear()
        Text = 環境.実行名
        For Each linData As String In lns
            If linData = "" Then Continue For
            Dim c As New C_項目(linData)
            If c.種別 = "." Then
                Dim param = 式.文字列式(c.パラメ)
                Select Case c.名前.ToLower
                    Case ".width"
                        Width指定値 = Val(param) * 解像倍率
                    Case ".title"
                        Text = param
                End Select
            Else
                項目s.Add(c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' cs is the border-and-caption size, added back at the end so the client area fits the
    ''' content. Example: font height 16 gives sizeY 23 and 行間 28; with a widest label of 60 and
    ''' scale 1.0, controls start at x 70 and TextWide is 400 - 60 = 340.
    ''' </summary>
    Private Sub 初期生成配置()
        Dim cs = Size - ClientSize
        Dim i As Integer
        項目数 = 項目s.Count

        MaxLabelWide = 0
        Font高 = フォント.GetHeight()
        sizeY = Font高 + 7
        行間 = Font高 + 12
        For i = 0 To 項目数 - 1
            Dim 名前 = 項目s(i).名前
            ' Names starting with "_" get no label, so they are left out of the label column
            ' width.
            If B_Left(名前, 1) <> "_" Then
                MaxLabelWide = Math.Max(MaxLabelWide, RenderWidth(名前))
            End If
        Next
        LocationX0 = LabelX0 + MaxLabelWide
        TextWide = Width指定値 - MaxLabelWide
        MaxX = TextWide

        SuspendLayout()
        縦Anchor = AnchorStyles.Top
        LocationY = 16
        For 項目ix = 0 To 項目数 - 1
            項目 = 項目s(項目ix)
            Dim li = 項目.パラメ
            ' A ":" prefix (added by C_項目 when the type was followed by a colon) keeps the rest as
            ' one item, so commas inside it are not split.
            If B_Left(li, 1) = ":" Then
                ReDim 項目items(0)
                項目items(0) = Mid(li, 2)
            Else
                項目items = 式.Split文字列式(項目.パラメ, ",")
            End If
            生成1行分()
        Next
        ' OK and Cancel sit 8 pixels below the last row; the height adds 16 pixels of margin plus
        ' the border size.
        Dim btY = LocationY + 8
        Button_Cancel.Location = New Point(LocationX0, btY)
        ButtonOK.Location = New Point(LocationX0 + Button_Cancel.Width + 8, btY)
        btY = btY + ButtonOK.Height + 16 + cs.Height

        ' Width is the largest of the content extent (MaxX can grow past TextWide through radio
        ' groups), the requested width and what the caption needs; MinimumSize then stops the user
        ' from shrinking below it.
        Dim sizex = LocationX0 + MaxX + 32 + cs.Width
        sizex = Math.Max(Width指定値, sizex)
        sizex = Math.Max(最低必要ウィンドウ幅(Text), sizex)
        Size = New Size(sizex, btY)
        MinimumSize = Size

        ResumeLayout(False)
        Formをマウス位置に配置(ButtonOK)
        マウスカーソル位置指定(ButtonOK)
    End Sub

    ''' <summary>
    ''' Returns "" for a missing parameter, so callers can test for emptiness instead of checking
    ''' the array length.
    ''' </summary>
    Private Function 項目item(i As Integer) As String
        If 項目items.Length > i Then
            Return 項目items(i)
        Else
            Return ""
        End If
    End Function

    Private Function RenderWidth(str As String) As Integer
        Return TextRenderer.MeasureText(str, フォント).Width
    End Function

    ''' <summary>
    ''' Width needed to show the caption: title text measured in the caption font plus one caption
    ''' button's width, never less than 152.
    ''' </summary>
    Function 最低必要ウィンドウ幅(tite As String) As Integer
        Dim font As Font = SystemFonts.CaptionFont
        ' フォントからタイトルの幅を求める
        Dim titleWidth As Integer = TextRenderer.MeasureText(tite, font).Width
        ' システムボタンの幅を求める
        Dim buttonsWidth As Integer = SystemInformation.CaptionButtonSize.Width
        ' タイトルの幅とシステムボタンの幅を足す
        Dim wid = titleWidth + buttonsWidth
        Return Math.Max(152, wid)
    End Function

    ''' <summary>
    ''' A continuation entry steps LocationY back one row and keeps LocationX, so its control lands
    ''' right after the previous one; the final += 行間 then returns to the next row. Unknown types
    ''' still use up a row.
    ''' </summary>
    Private Sub 生成1行分()
        記憶値 = 環境.変値参照(項目.名前)
        If 項目.右側継続配置 Then
            LocationY -= 行間
        Else
            名前ラベル生成()
            LocationX = LocationX0
        End If

        Select Case 項目.種別
            Case "message"
                Ctrl_Message()
            Case "label"
                Ctrl_Label()
            Case "textbox"
                Ctrl_TextBox()
            Case "textlines"
                Ctrl_TextLines()
            Case "checkbox"
                Ctrl_CheckBox()
            Case "numeric"
                Ctrl_Numeric()
            Case "combobox"
                Ctrl_ComboBox()
            Case "datebox"
                Ctrl_Date()
            Case "radiobutton"
                Ctrl_RadioButton()
            Case "link"
                Ctrl_link()
            Case "button"
                Ctrl_button()
            Case "picturebox"
                Ctrl_PictureBox()
        End Select
        LocationY += 行間
    End Sub

    ''' <summary>
    ''' The label is named "L" plus the index so it never collides with the "C" plus index names
    ''' used to find value controls.
    ''' </summary>
    Private Sub 名前ラベル生成()
        Dim s = 項目.名前
        If s = "" Then Exit Sub
        If B_Left(s, 1) = "_" Then Exit Sub
        Select Case 項目.種別
            Case "link", "button"
                Exit Sub
        End Select

        Dim lbl As New Label
        With lbl
            .Name = "L" + CStr(項目ix)
            .Text = s
            .Font = フォント
            .ForeColor = Color.Teal
            .Size = New Size(MaxLabelWide, sizeY)
            .Location = New Point(LabelX0, LocationY)
            .TextAlign = ContentAlignment.MiddleLeft
            .Anchor = 縦Anchor Or AnchorStyles.Left
        End With
        Controls.Add(lbl)
    End Sub

    Private Sub Ctrl_Label()
        Dim ctrl As Label = New Label
        With ctrl
            .Text = 記憶値
            .Anchor = 縦Anchor Or AnchorStyles.Left Or AnchorStyles.Right
            .Size = GetSize(.Text)
        End With
        Ctrl共通set(ctrl)
    End Sub

    ''' <summary>
    ''' A leading space is measured as padding, so the text is not clipped.
    ''' </summary>
    Private Function GetSize(txt As String) As Size
        Return New Size(RenderWidth(" " + txt), sizeY)
    End Function

    ''' <summary>
    ''' Zero means the full control column width.
    ''' </summary>
    Private Function GetSize(wid As Int32) As Size
        If wid = 0 Then wid = TextWide
        Return New Size(wid, sizeY)
    End Function

    ''' <summary>
    ''' The displayed text is the second parameter if present, else the first, which
    ''' LinkLabel_Clicked also uses as the target.
    ''' </summary>
    Private Sub Ctrl_link()
        Dim ctrl As Label = New LinkLabel

        Dim txt = 項目item(1)
        If txt = "" Then txt = 項目item(0)
        With ctrl
            .Text = txt
            .Anchor = 縦Anchor Or AnchorStyles.Left Or AnchorStyles.Right
            .Size = GetSize(txt)
            .ForeColor = Color.Blue
        End With
        Ctrl共通set(ctrl)
        AddHandler ctrl.Click, AddressOf LinkLabel_Clicked
    End Sub

    Private Sub LinkLabel_Clicked(sender As Object, e As EventArgs)
        Dim ctrl As LinkLabel = CType(sender, LinkLabel)
        Try
            ' The entry index is parsed from the control name after its first character, matching
            ' the "C" plus index set by Ctrl共通set.
            Dim ix = Val(Mid(ctrl.Name, 2))
            Dim 項目 = 項目s(ix)
            Dim datae = 項目.GetData(式, 0)
            ctrl.LinkVisited = True
            ' The first parameter, re-split by 式, is handed to Process.Start; any exception is
            ' caught so the dialog stays open.
            Process.Start(datae)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first parameter is the sub name to call; the second, if given, is only the caption.
    ''' </summary>
    Private Sub Ctrl_button()
        Dim txt0 = 項目item(0)
        Dim txt = 項目item(1)
        If txt = "" Then txt = txt0
        Dim ctrl As New Button
        With ctrl
            .Text = txt
            .UseVisualStyleBackColor = True
            .Anchor = 縦Anchor Or AnchorStyles.Left
            .Size = GetSize(.Text)
        End With
        Ctrl共通set(ctrl)
        With ctrl
            ' Renamed after Ctrl共通set to "B", three index digits, then the sub name; e.g. index 2
            ' with "Calc" becomes "B002Calc", which Button_Clicked cuts from position 5 back to
            ' "Calc". Because the name no longer matches "C" plus index, 変文設定 stores no value for
            ' buttons.
            .Name = "B" + 項目ix.ToString("000") + txt0
            .Font = フォント
        End With
        AddHandler ctrl.Click, AddressOf Button_Clicked
    End Sub

    Private Sub Button_Clicked(sender As Object, e As EventArgs)
        副文呼出し(Mid(CStr(sender.name), 5))
    End Sub
    ''' <summary>
    ''' Values are saved to 環境 before the callback so the called code sees the current input;
    ''' afterwards the flag either sends the cursor to Cancel (and is cleared) or the possibly
    ''' changed variables are reloaded into the controls.
    ''' </summary>
    Private Sub 副文呼出し(呼出名 As Object)
        変文設定()
        CallBackWhen関文呼出し(呼出名)
        If 中断指示 Then
            中断指示 = False
            マウスカーソル位置指定(Button_Cancel)
        Else
            変項値をコントロールに反映する()
        End If
    End Sub

    ''' <summary>
    ''' Width and height come from the first two parameters, at least 16 pixels each; the path is
    ''' kept in Text so 変文設定 records it as the value.
    ''' </summary>
    Private Sub Ctrl_PictureBox()
        Dim w = Math.Max(Val(項目item(0)), 16)
        Dim h = Math.Max(Val(項目item(1)), 16)
        Dim picpath = 記憶値

        Dim ctrl As New PictureBox
        With ctrl
            .Anchor = 縦Anchor Or AnchorStyles.Left
            .Size = New Size(w, h)
            .SizeMode = PictureBoxSizeMode.Zoom
            If Is画像拡張子(picpath) Then
                If File.Exists(picpath) Then
                    .Image = New Bitmap(picpath)
                End If
            End If
            .Text = picpath
            .AllowDrop = True   'D&D使用
            .BackColor = Color.LightGray
        End With
        Ctrl共通set(ctrl)
        ' D&D時の処理追加　
        AddHandler ctrl.DragDrop, AddressOf PictureBox_DragDrop
        AddHandler ctrl.DragEnter, AddressOf PictureBox_DragEnter
        ' Cancels the standard row step so the next row starts h + 4 below this one; e.g. h 100,
        ' 行間 28: 100 + 4 - 28 + 28 = 104.
        LocationY += h + 4 - 行間
    End Sub

    ''' <summary>
    ''' Shows the dropped file, then calls the sub named after the entry with "_DragDrop" appended,
    ''' using the same save-call-reload sequence as buttons.
    ''' </summary>
    Private Sub PictureBox_DragDrop(sender As Object, e As DragEventArgs)
        Dim picBox = CType(sender, PictureBox)
        Dim ファイル = DragDropFile(e)
        picBox.Text = ファイル
        SetPictureBoxImage(picBox, New Bitmap(ファイル))

        Dim ix = Val(Mid(CType(sender.name, String), 2))
        Dim 項目 = 項目s(ix)
        Dim procSub = 項目.名前 + "_DragDrop"
        副文呼出し(procSub)
    End Sub

    ''' <summary>
    ''' Copy is allowed only for file drops whose first file passes Is画像拡張子; anything else is
    ''' refused.
    ''' </summary>
    Private Sub PictureBox_DragEnter(sender As Object, e As DragEventArgs)
        Dim picBox = CType(sender, PictureBox)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim ファイル = DragDropFile(e)
            If Is画像拡張子(ファイル) Then
                e.Effect = DragDropEffects.Copy
                Exit Sub
            End If
        End If
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Only the first dropped file is used; an empty list gives "".
    ''' </summary>
    Function DragDropFile(e As DragEventArgs) As String
        Dim fs() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        If fs.Length > 0 Then
            Return fs(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Read-only, borderless and red, so it reads as a message; its text is recomputed from the
    ''' parameter expression in 更新時処理 on every change.
    ''' </summary>
    Private Sub Ctrl_Message()
        Dim ctrl As New TextBox
        Dim d = 項目item(0)
        With ctrl
            .Text = d
            .ReadOnly = True
            .BorderStyle = BorderStyle.None
            .BackColor = Me.BackColor
            .ForeColor = Color.Red
            .Anchor = GetAnchor()
            .Size = New Size(TextWide, sizeY)
        End With
        ' The 3-pixel shift is not undone, so rows after a message also move down by 3.
        LocationY += 3
        Ctrl共通set(ctrl)
    End Sub

    ''' <summary>
    ''' An optional first parameter sets the width (see GetWidth); otherwise the full column width
    ''' is used.
    ''' </summary>
    Private Sub Ctrl_TextBox()
        Dim sz指定 = 項目item(0)
        Dim wide As Int32
        If sz指定 <> "" Then
            wide = GetWidth(sz指定)
        Else
            wide = TextWide
        End If

        Dim Ctrl As TextBox = New TextBox
        With Ctrl
            .Text = 記憶値
            .Size = GetSize(wide)
            .AcceptsReturn = False
            .Anchor = GetAnchor()
        End With
        AddHandler Ctrl.TextChanged, AddressOf Textbox_TextChanged
        AddHandler Ctrl.KeyPress, AddressOf TextBox_KeyPress
        Ctrl共通set(Ctrl)
    End Sub

    ''' <summary>
    ''' Val reads the leading number. "50%" is half of TextWide (340 gives 170); "10em" and "10ex"
    ''' are the rendered widths of ten "M" or ten "x" characters; a bare number is pixels times
    ''' 解像倍率.
    ''' </summary>
    Private Function GetWidth(サイズ指定 As String) As Int32
        Dim 値 As Integer = Val(サイズ指定)
        If B_Right(サイズ指定, 1) = "%" Then
            Return TextWide * 値 * 0.01
        End If
        Dim 文字 As Char
        Select Case B_Right(サイズ指定, 2).ToLower
            Case "em"
                文字 = "M"c
            Case "ex"
                文字 = "x"c
            Case Else
                Return 値 * 解像倍率
        End Select
        Return RenderWidth(New String(文字, 値))
    End Function

    ''' <summary>
    ''' Enter is swallowed and focus moves to OK, so Enter leaves a single-line box without typing
    ''' into it.
    ''' </summary>
    Private Sub TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Enter キーが押され取得場合判断
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            ButtonOK.Select()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Line count comes from the first parameter, at least 1; the local sizeY shadows the row
    ''' height. Example: 3 lines with font height 16 gives 16 * 3.5 = 56 pixels, and the row
    ''' advances 56 + 8 = 64.
    ''' </summary>
    Private Sub Ctrl_TextLines()
        Dim ctrl As New TextBox
        Dim 行数 As Int32 = Math.Max(1, Val(項目item(0)))
        Dim sizeY As Integer = Font高 * (行数 + 0.5)
        With ctrl
            .Text = 記憶値
            .Multiline = True
            .ScrollBars = ScrollBars.Vertical
            .Size = New Size(TextWide, sizeY)
            ' Only the first multi-line box stretches with the form; after it, rows anchor to the
            ' bottom, so a later one moves instead of stretching.
            If 縦Anchor = AnchorStyles.Top Then
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Else
                .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            End If

        End With
        AddHandler ctrl.TextChanged, AddressOf Textbox_TextChanged
        Ctrl共通set(ctrl)
        LocationY += (sizeY + Font高 * 0.5 - 行間)
        縦Anchor = AnchorStyles.Bottom
    End Sub

    Private Function GetAnchor() As AnchorStyles
        Return 縦Anchor Or AnchorStyles.Left Or AnchorStyles.Right
    End Function

    ''' <summary>
    ''' Width is the widest item text, at least 100, plus sizeY for the drop-down button; the stored
    ''' value is set as text and need not be in the list.
    ''' </summary>
    Private Sub Ctrl_ComboBox()
        Dim ctrl As New ComboBox
        Dim wide As Int32 = 100
        With ctrl
            For Each itm As String In 項目items
                wide = Math.Max(wide, TextRenderer.MeasureText(itm, フォント).Width)
                .Items.Add(itm)
            Next
            .Text = 記憶値
            .Anchor = GetAnchor()
            .Size = New Size(wide + sizeY, sizeY)
        End With
        AddHandler ctrl.TextChanged, AddressOf ComboBox_TextChanged
        Ctrl共通set(ctrl)
    End Sub

    ''' <summary>
    ''' Buttons are laid out left to right from x 14, each its text width plus 32; the group's width
    ''' is the end position, and MaxXset lets it widen the form.
    ''' </summary>
    Private Sub Ctrl_RadioButton()
        Dim group As New GroupBox
        Dim x1 As Integer = 14
        For i = 0 To 項目items.Length - 1
            Dim rb As New RadioButton
            Dim 項目 = 項目items(i)

            Dim wide As Int32 = RenderWidth(項目) + 32
            With rb
                ' Buttons get "C" index "_" position names, so lookups by "C" plus index find the
                ' group, not a button.
                .Name = "C" + CStr(項目ix) + "_" + CStr(i)
                .Font = フォント
                .Anchor = 縦Anchor Or AnchorStyles.Left
                .Checked = (記憶値 = 項目)
                .Text = 項目
                .FlatStyle = FlatStyle.Standard
                .Location = New Point(x1, 12)
                .Size = New Size(wide, sizeY - 2)
            End With
            RadioSetColor(rb)
            group.Controls.Add(rb)
            AddHandler rb.CheckedChanged, AddressOf RadioButton_CheckedChanged
            x1 += wide + 4
        Next
        With group
            .Size = New Size(x1, sizeY + 14)
            .FlatStyle = FlatStyle.Flat
            .BackColor = Color.Transparent
        End With
        MaxXset(x1)
        ' Placing the group 12 pixels higher lines its buttons (at y 12 inside it) up with the
        ' row; LocationY is then restored.
        LocationY -= 12
        Ctrl共通set(group)
        LocationY += 12
    End Sub

    Private Sub MaxXset(x As Integer)
        MaxX = Math.Max(MaxX, x)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing the check and the one gaining it, so both are
    ''' recolored.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs)
        Dim rb As RadioButton = CType(sender, RadioButton)
        RadioSetColor(rb)
        更新時処理()
    End Sub

    Private Sub RadioSetColor(r As RadioButton)
        With r
            If .Checked Then
                .ForeColor = System.Drawing.Color.Black
                .BackColor = Color.LightBlue
            Else
                .ForeColor = System.Drawing.Color.Gray
                .BackColor = Color.Transparent
            End If
        End With
    End Sub

    ''' <summary>
    ''' Any first parameter starts it checked; the caption is the stored value, which becomes the
    ''' variable's value when checked.
    ''' </summary>
    Private Sub Ctrl_CheckBox()
        Dim Ctrl As New CheckBox
        Dim データ = 項目item(0)
        With Ctrl
            .Checked = (データ <> "")
            .Text = 記憶値
            .Size = GetSize(TextWide)
        End With
        Ctrl共通set(Ctrl, LocationX)
        AddHandler Ctrl.CheckedChanged, AddressOf CheckBox_CheckedChanged
    End Sub

    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs)
        更新時処理()
    End Sub

    ''' <summary>
    ''' Range comes from the first two parameters (default 0 to 999999) and the stored value is
    ''' clamped into it; e.g. stored "1500" with range "0,1000" shows 1000. Width fits the Maximum's
    ''' digits plus sizeY for the spin buttons.
    ''' </summary>
    Private Sub Ctrl_Numeric()
        Dim Ctrl As New NumericUpDown
        Dim iStart = DefoVal(項目item(0), 0)
        Dim iEnd = DefoVal(項目item(1), 999999)
        Dim iVal As Integer = Val(記憶値)
        iVal = Math.Max(iVal, iStart)
        iVal = Math.Min(iVal, iEnd)
        With Ctrl
            .Minimum = iStart
            .Maximum = iEnd
            .Value = iVal
            .Anchor = AnchorStyles.Left Or 縦Anchor
            Dim wide As Int32 = TextRenderer.MeasureText(.Maximum.ToString(), フォント).Width
            .Size = New Size(wide + sizeY, sizeY)
        End With
        AddHandler Ctrl.ValueChanged, AddressOf NumericUpDown_ValueChanged
        Ctrl共通set(Ctrl)
    End Sub

    ''' <summary>
    ''' Empty gives the default; other text goes through Val, so non-numeric text gives 0.
    ''' </summary>
    Function DefoVal(ByVal s As String, 規定値 As Integer) As Integer
        If s = "" Then
            Return 規定値
        Else
            Return Val(s)
        End If
    End Function

    Function DefoStr(ByVal s As String, 規定値 As String) As String
        If s = "" Then
            Return 規定値
        Else
            Return s
        End If
    End Function

    ''' <summary>
    ''' A stored value that parses as a date is shown; otherwise the current time.
    ''' </summary>
    Private Sub Ctrl_Date()
        Dim 初期値 As Date
        If IsDate(記憶値) Then
            初期値 = 記憶値
        Else
            初期値 = Now
        End If
        Dim Ctrl As New DateTimePicker
        With Ctrl
            .Anchor = AnchorStyles.Left Or 縦Anchor
            .Format = DateTimePickerFormat.Custom
            .Value = 初期値
        End With
        AddHandler Ctrl.ValueChanged, AddressOf DateTimePicker_ValueChanged
        Ctrl共通set(Ctrl)
    End Sub

    ''' <summary>
    ''' Every value control is named "C" plus the entry index, the key that 変文設定, 更新時処理 and the
    ''' reload methods use to find it. LocationX is advanced by the width so a continuation entry
    ''' follows on the same row.
    ''' </summary>
    Private Sub Ctrl共通set(ctrl As Control, Optional x As Integer = -1, Optional y調整 As Integer = 0)
        If x < 0 Then
            x = LocationX
        End If
        With ctrl
            .Name = "C" + CStr(項目ix)
            .Font = フォント
            .Location = New Point(x, LocationY + y調整)
            LocationX += .Width
        End With
        Controls.Add(ctrl)
    End Sub

    Private Sub Textbox_TextChanged(sender As Object, e As EventArgs)
        更新時処理()
    End Sub

    Private Sub ComboBox_TextChanged(sender As Object, e As EventArgs)
        更新時処理()
    End Sub

    Private Sub NumericUpDown_ValueChanged(sender As Object, e As EventArgs)
        Dim Ctrl As NumericUpDown = CType(sender, NumericUpDown)
        更新時処理()
    End Sub

    Private Sub DateTimePicker_ValueChanged(sender As Object, e As EventArgs)
        更新時処理()
    End Sub

    ''' <summary>
    ''' Runs once at load and after every edit: saves all values, then re-evaluates each message row
    ''' and stores its new text under the row's name too.
    ''' </summary>
    Private Sub 更新時処理()
        変文設定()
        For ix = 0 To 項目数 - 1
            Dim 項目 = 項目s(ix)
            Dim ctrln = "C" + CStr(ix)
            Dim ctrl As Control = Me.Controls(ctrln)
            Select Case 項目.種別
                Case "message"
                    Dim ms As TextBox = CType(ctrl, TextBox)
                    Dim msgLine = 式.文字列式(項目.パラメ)
                    ms.Text = msgLine
                    環境.変値代入(項目.名前, msgLine)
                Case Else
                    Continue For
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Entries without a "C" plus index control, such as labels that were not built or button rows,
    ''' are skipped. Radio and check rows store the selected text or "".
    ''' </summary>
    Private Sub 変文設定()
        For ix = 0 To 項目数 - 1
            Dim 項目 = 項目s(ix)
            Dim ctrln = "C" + CStr(ix)
            Dim ctrl As Control = Me.Controls(ctrln)
            If Not IsNothing(ctrl) Then
                Dim 値 As String
                Select Case 項目.種別
                    Case "numeric"
                        値 = CType(ctrl, NumericUpDown).Value.ToString()
                    Case "radiobutton"
                        値 = GetValueOfRadioButton(ctrl)
                    Case "checkbox"
                        値 = GetValueOfCheckBox(ctrl, 項目)
                    Case Else
                        値 = ctrl.Text
                End Select
                環境.変値代入(項目.名前, 値)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A leading ";" marks a continuation of the previous row. A line starting with "." is a
    ''' directive and keeps its right side raw; otherwise the right side is split by SplitAny記号 on
    ''' space or colon into a lowercased type and parameters, and a colon separator is kept as a ":"
    ''' prefix on the parameters.
    ''' </summary>
    Class C_項目
        Public 名前 As String = ""
        Public 種別 As String = ""
        Public 右側継続配置 As Boolean = False
        Public パラメ As String = ""

        Sub New(linData As String)
            Dim rightParams As String
            linData = linData.Trim
            Dim a = B_Left(linData, 1)
            名前 = ""
            種別 = ""
            右側継続配置 = False
            If a = ";" Then
                右側継続配置 = True
                linData = Mid(linData, 2)
                a = B_Left(linData, 1)
            End If
            If a = "=" OrElse a = ";" Then  '=* 同一行
                rightParams = Mid(linData, 2)
                種別 = a
            Else
                Dim 分割 = New Split2(linData, "=")
                名前 = 分割.前半.Trim
                rightParams = 分割.後半
            End If
            If a = "." Then
                種別 = "."
                パラメ = rightParams
            Else
                Dim param = New SplitAny記号(rightParams, " :")
                種別 = param.前半.Trim.ToLower
                パラメ = param.後半.Trim
                If param.区切記号 = ":" Then
                    パラメ = ":" + パラメ
                End If
            End If
        End Sub

        ''' <summary>
        ''' Re-splits the parameters with 式 on each call and returns "" for an index past the end.
        ''' </summary>
        Function GetData(式 As Class式, i As Integer) As String
            Dim Params() As String = 式.Split文字列式(パラメ, ",")
            If i <= Params.Length - 1 Then
                Return Params(i)
            Else
                Return ""
            End If
        End Function
    End Class

    Public Class C補助data
        Sub New()
        End Sub

        Sub 分解(補助値 As String)
            Dim datae() As String = Split(補助値, "/")
        End Sub
    End Class

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        変文設定()
    End Sub

    Private Sub Button_Cancel_Click(sender As Object, e As EventArgs) Handles Button_Cancel.Click
    End Sub

    ''' <summary>
    ''' Sets every entry with the given name; only text, multi-line, combo and date rows are
    ''' updated, and a non-date value leaves a date row unchanged.
    ''' </summary>
    Public Sub 代入文からの設定(変値名 As String, 代入値 As String)
        For ix = 0 To 項目数 - 1
            Dim 項目 = 項目s(ix)
            If 項目.名前 = 変値名 Then
                Dim ctrln = "C" + CStr(ix)
                Dim ctrl As Control = Me.Controls(ctrln)
                Select Case 項目.種別
                    Case "textbox", "textlines", "combobox"
                        ctrl.Text = 代入値
                    Case "datebox"
                        If IsDate(代入値) Then
                            CType(ctrl, DateTimePicker).Value = 代入値
                        End If
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reverse of 変文設定 for the same four kinds: reads each name from 環境 and writes it into the
    ''' matching control.
    ''' </summary>
    Private Sub 変項値をコントロールに反映する()
        For ix = 0 To 項目数 - 1
            Dim 項目 = 項目s(ix)
            Dim 名前 = 項目.名前
            Dim 値 = 環境.変値参照(名前)
            Dim ctrln = "C" + CStr(ix)
            Dim ctrl As Control = Me.Controls(ctrln)
            Select Case 項目.種別
                Case "textbox", "textlines", "combobox"
                    ctrl.Text = 値
                Case "datebox"
                    If IsDate(値) Then
                        CType(ctrl, DateTimePicker).Value = 値
                    End If
                Case Else
                    Continue For
            End Select
        Next
    End Sub

    Private Function GetValueOfCheckBox(cnt As Control, 項目 As C_項目) As String
        Dim checkBox As CheckBox = CType(cnt, CheckBox)
        If checkBox.Checked Then
            Return checkBox.Text
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Returns the text of the checked button, or "" when none is checked.
    ''' </summary>
    Private Function GetValueOfRadioButton(cnt As Control) As String
        Dim group As GroupBox = CType(cnt, GroupBox)
        For Each ctrl As Control In group.Controls
            Dim radio As RadioButton = CType(ctrl, RadioButton)
            If radio.Checked Then
                Return radio.Text
            End If
        Next
        Return ""
    End Function

End Class
