' Shows one menu file as a strip of clickable rows and runs, edits or nests the chosen entries.
' The file is parsed into 項目List; MenuListUp rebuilds the strip from that list, and each row is
' named "tsmi" plus its list index so that clicks and keys map back to the entry. Choosing an "M"
' entry opens a child Form_Menu as a modal dialog that shares 式, hWnd and 呼出時マウス位置; any other
' entry closes the whole chain through 親close指示 and then runs. Edits change 項目List and are saved
' at once by RefreshMenu. Form状態_push and Form状態_pop must bracket every dialog, because they pause
' Timer1, which otherwise closes the menu when the mouse leaves.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Mouset.Module_Menu処理
Imports System.Runtime.InteropServices

Public Class Form_Menu
    ''' <summary>
    ''' Expression evaluator used for item conditions and text expansion; the same instance is
    ''' handed to every child menu.
    ''' </summary>
    Public 式 As Class式
    ''' <summary>
    ''' Target window handle, passed unchanged to child menus and to 機能指定実行.
    ''' </summary>
    Public hWnd As IntPtr
    Public MenuFilePath As String   ' 表示中のmenuのフルパス
    Public 呼出時マウス位置 As Point
    Dim マウス初期位置 As Point
    Dim 項目List As New List(Of Menu項目)
    ''' <summary>
    ''' Index into 項目List, not the strip position; -1 means no row is selected.
    ''' </summary>
    Dim 選択index As Integer
    ''' <summary>
    ''' Uppercased key symbol to 項目List index. Only the first entry that uses a key is stored.
    ''' </summary>
    Dim Key項目 As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Stays False until Timer1 first ticks, so a right-click on the caption falls through to the
    ''' base handling until then.
    ''' </summary>
    Dim 右クリック許可 As Boolean = False
    Dim 選択色保持 As New S_選択色保持
    ''' <summary>
    ''' Set by 項目選択 before an action runs, so that a parent MenuOpen also closes after the dialog
    ''' returns.
    ''' </summary>
    Public 親close指示 As Boolean = False

    Private Const WM_NCRBUTTONDOWN As Integer = &HA4
    Private Const WM_NCMBUTTONDOWN As Integer = &HA7
    Private Const WM_NCMBUTTONUP As Integer = &HA8
    Private Const WM_NCXBUTTONDOWN As Integer = &HAB
    Private Const WM_NCXBUTTONUP As Integer = &HAC
    Private Const HTCAPTION As Integer = 2

    ''' <summary>
    ''' Handles only non-client messages whose hit-test (low word of WParam) is HTCAPTION; all other
    ''' messages go to the base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If (m.WParam.ToInt32 And &HFFFF) = HTCAPTION Then
            Select Case m.Msg
                Case WM_NCRBUTTONDOWN
                    If 右クリック許可 Then
                        選択index = -1
                        ContextMenuStrip右クリック.Show(Me, PointToClient(Cursor.Position))
                        Return             ' 右クリックメニュー表示
                    End If
                Case WM_NCMBUTTONUP
                    Key選択("㊥")
                    Return
                Case WM_NCXBUTTONUP
                    ' The high word of WParam names the X button; for example, WParam &H20002
                    ' gives 2, which is "②".
                    Select Case m.WParam.ToInt32 \ &H10000
                        Case 1
                            Key選択("①")
                        Case 2
                            Key選択("②")
                    End Select
                    Return
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Closes at once when the file is missing, so nothing below runs on an absent menu.
    ''' </summary>
    Private Sub Form_Menu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not File.Exists(MenuFilePath) Then
            Close()
            Return
        End If
        SetIcon(Me, PBK_hWnd)

        'DPI考慮したimageサイズ
        Dim 倍率 = 解像度倍数取得(Me)
        Dim imageサイズ = My.Settings.MenuImageSize
        ' For example, a 16×16 setting with a factor of 1.5 becomes 24×24.
        imageサイズ = New Size(imageサイズ.Width * 倍率, imageサイズ.Height * 倍率)
        ContextMenuStrip_Menu.ImageScalingSize = imageサイズ

        マウス初期位置 = Cursor.Position
        ' Also sets Moved and opacity 0.25. The first Timer1 tick without the left button held
        ' then fits the form on screen and makes it opaque.
        WhenMove()
        ' The extension is stripped twice, so "tools.menu.txt" becomes "tools".
        Text = Path.GetFileNameWithoutExtension(Path.GetFileNameWithoutExtension(MenuFilePath))
        MenuReadListUp()
    End Sub

    Private Sub Form_Menu_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Under Mono the form, shown after its strip, would cover it.
        ContextMenuStrip_Menu.BringToFront()
        ' The centre of the first row: half the form width across, and half the average row height
        ' down.
        Dim 中心 = ContextMenuStrip_Menu.Location + New Size(Width * 0.5, 行の高さ() * 0.5)
        マウスカーソル位置指定(中心)
    End Sub

    Private Sub Form_Menu_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Child menus are shown with ShowDialog, so only the top-level menu hides Form1.
        If Not Modal Then
            Form1.Visible = False
        End If
        ' Mono's ContextMenuStrip(IContainer) does not join components, so the strip, shown with
        ' AutoClose off, would outlive the form. Closed, not disposed: Mono may still send it keys.
        ContextMenuStrip_Menu.Close()
    End Sub


    Private Sub MenuReadListUp()
        ReadMenuData(MenuFilePath)
        MenuListUp()
    End Sub

    Private Sub ReadMenuData(menuFile As String)
        項目List.Clear()

        Dim body = TextReadUtf8(menuFile)
        ' Only CRLF separates entries; empty lines are dropped, so they never take an index.
        Dim lns = Split(body, vbCrLf)
        For Each ln In lns
            If Not ln = "" Then
                項目List.Add(New Menu項目(ln))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Nothing is appended between entries, so each To行 result must carry its own line end for
    ''' ReadMenuData to split the file again.
    ''' </summary>
    Private Sub WriteMenuData(menuFile As String)
        Dim sb As New StringBuilder
        For ix = 0 To 項目List.Count - 1
            sb.Append(項目List(ix).To行)
        Next
        TextWriteUtf8(menuFile, sb.ToString)
    End Sub

    ''' <summary>
    ''' Clears and refills the strip and the key table together, so Key項目 always matches the rows
    ''' shown.
    ''' </summary>
    Private Sub MenuListUp()
        Activate()
        Key項目.Clear()
        ContextMenuStrip_Menu.Items.Clear()

        For ix = 0 To 項目List.Count - 1
            MenuListUp項目登録(ix)
        Next

        ' The closing separator counts as a row in 行の高さ.
        ContextMenuStrip_Menu.Items.Add(New ToolStripSeparator With {.ForeColor = Color.Red})

        Dim rc = RectangleToScreen(New Rectangle(0, 0, 0, 0))

        With ContextMenuStrip_Menu
            ' Mono sizes the strip only when it is laid out.
            .PerformLayout()
            ' The form is sized to the strip, so the caption area lies outside it.
            ClientSize = .Size
            .Show(rc.Location)
        End With
    End Sub

    ''' <summary>
    ''' Adds one row for list entry ix, unless its condition evaluates False. A skipped entry gets
    ''' no row and no key, but later rows keep their own list index in their names.
    ''' </summary>
    Private Sub MenuListUp項目登録(ix As Integer)
        With 項目List(ix)
            Dim 条件 = .条件式
            If Not 条件 = "" Then
                If Not 条件判断(条件) Then Return '戻り
            End If

            Dim キー記号 = .キー
            ' The shown name is expanded through 式; the stored 項目名 stays unexpanded.
            Dim 項目名 = 式.変身.具体化(.項目名)
            Dim 機能記号 = .機能記号
            Dim 機能image As Image = Nothing
            Dim 機能色 = Color.White
            Dim 文字色 = Color.Black

            機能image = 機能Iamge(機能記号)
            Select Case 機能記号
                Case "M"
                    機能色 = Color.LemonChiffon
                    文字色 = Color.DarkRed
                Case "L"
                    機能色 = Color.LemonChiffon
                    文字色 = Color.DarkRed
            End Select

            Dim i As New ToolStripMenuItem()
            With i
                .Name = "tsmi" & ix
                .Image = 機能image
                .Text = 項目名
                .ShortcutKeyDisplayString = キー記号
                .BackColor = 機能色
                .ForeColor = 文字色
            End With
            ' The same three handlers serve every row and recover the list index from the row
            ' name.
            AddHandler i.MouseDown, AddressOf MenuItem_MouseDown
            AddHandler i.MouseUp, AddressOf MenuItem_MouseUp
            AddHandler i.MouseMove, AddressOf MenuItem_MouseMove
            ContextMenuStrip_Menu.Items.Add(i)

            Key項目登録(キー記号, ix)
        End With
    End Sub

    Private Function 条件判断(条件式 As String) As Boolean
        Return 式.論理式計算(条件式)
    End Function

    Private Sub Key項目登録(キー As String, ix As Integer)
        ' Uppercased to match e.KeyCode.ToString in KeyUp, so a key of "a" fires on the A key.
        Dim k = キー.ToUpper
        If Not Key項目.ContainsKey(k) Then
            Key項目.Add(k, ix)
        End If
    End Sub

    Private Sub Form_Menu_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub ContextMenuStrip_Menu_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ContextMenuStrip_Menu.PreviewKeyDown
        ' Under Mono the shown strip takes the keys, and the form gets no KeyUp. It takes them while a
        ' dialog of this menu is open too (Form状態_push stops Timer1), until that dialog is clicked.
        If Timer1.Enabled Then Form_Menu_KeyUp(sender, New KeyEventArgs(e.KeyData))
    End Sub

    Private Sub Form_Menu_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Runs first so that the edit commands act on the highlighted row.
        Set選択index()
        Select Case e.KeyData
            Case Keys.Space
                Close() ' Menu終了
            Case Keys.Control Or Keys.E
                項目編集()
            Case Keys.Control Or Keys.B
                説明書open()
            Case Keys.Delete, Keys.Control Or Keys.D
                削除()
            Case Keys.Control Or Keys.C
                コピー()
            Case Keys.Control Or Keys.X
                切り取り()
            Case Keys.Control Or Keys.V
                貼り付け()
            Case Keys.F2, Keys.Control Or Keys.R
                名前変更()
            Case Else
                ' Modifiers are dropped here. Ctrl+A matches no case above, so KeyCode "A" still
                ' runs the entry whose key is A.
                Dim k = e.KeyCode.ToString
                If Key項目.ContainsKey(k) Then
                    選択index = Key項目(k)
                    項目選択()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Gives the 項目List index of the highlighted item, or -1 when nothing is highlighted.
    ''' </summary>
    Private Sub Set選択index()
        With ContextMenuStrip_Menu
            For ix = 0 To .Items.Count - 1
                If .Items(ix).Selected Then
                    選択index = Val(Mid(.Items(ix).Name, 5))
                    Return
                End If
            Next
        End With
        選択index = -1
    End Sub

    Dim DownItemName As String
    Private Sub MenuItem_MouseDown(sender As Object, e As MouseEventArgs)
        Dim i = DirectCast(sender, ToolStripMenuItem)
        DownItemName = i.Name
        ' The 2-pixel left shift marks the pressed row until MouseUp resets it.
        i.Margin = New Padding(2, 0, 0, 0)
    End Sub

    Private Sub MenuItem_MouseUp(sender As Object, e As MouseEventArgs)
        Dim i = DirectCast(sender, ToolStripMenuItem)
        i.Margin = New Padding(0)
        選択index = Val(Mid(i.Name, 5))

        Select Case e.Button
            ' 選択index is already set here, so the context menu shows its per-row entries.
            Case MouseButtons.Right
                ' 右クリックメニュー表示
                Dim 表示位置 = Cursor.Position
                ContextMenuStrip右クリック.Show(表示位置)
            Case MouseButtons.Left
                If コントロールキーが押されている() Then
                    ' 編集
                    メニューを編集する()
                Else
                    ' 実行
                    項目選択()
                End If
            Case MouseButtons.Middle
                Key選択("㊥")
            Case MouseButtons.XButton1
                Key選択("①")
            Case MouseButtons.XButton2
                Key選択("②")
        End Select

    End Sub

    Private Sub Key選択(k As String)
        If Key項目.ContainsKey(k) Then
            選択index = Key項目(k)
            項目選択()
        End If
    End Sub

    Dim シフト中 As Boolean = False
    Dim シフトitem As ToolStripMenuItem
    Private Sub MenuItem_MouseMove(sender As Object, e As MouseEventArgs)
        ' 枠表示
        枠表示(sender)

        ' Row shifting happens only while the left button is held.
        If e.Button <> MouseButtons.Left Then
            Return
        End If

        ' シフト処理
        Dim i = DirectCast(sender, ToolStripMenuItem)
        If シフト中 Then
            シフトitem.Margin = New Padding(0, 0, 0, 0)
            シフト中 = False
        End If
        ' While dragging over a row other than the pressed one, that row gets a 24-pixel gap below
        ' it. Only one row is shifted at a time.
        If Not DownItemName = i.Name Then
            i.Margin = New Padding(0, 0, 0, 24)
            シフトitem = i
            シフト中 = True
        End If
    End Sub

    Private Sub 枠表示(sender As Object)
        Dim i = DirectCast(sender, ToolStripMenuItem)
        ' Same name-to-index mapping as Set選択index.
        Dim N As Integer = Val(Mid(i.Name, 5))
        Dim d = 項目List(N)
        Select Case d.機能記号
            ' Only text-type entries, including the "_" forms, call SetWindow枠 on the target
            ' window.
            Case "K", "W", "E", "_K", "_W", "_E"
                SetWindow枠(hWnd)
        End Select
    End Sub

    Private Sub 項目選択()
        With 項目List(選択index)
            Select Case .機能記号
                Case "M"
                    ' The function string is expanded through 式 before it is resolved as a menu
                    ' path.
                    MenuOpen(式.変身.具体化(.機能文字列))
                Case Else
                    親close指示 = True ' Menu終了
                    ' Stopping the timer first keeps Timer1_Tick from acting on this closing form.
                    Timer1.Stop()
                    Close()
                    マウスカーソル位置指定(呼出時マウス位置)
                    Dim arg = .機能文字列
                    ' A "W" entry with no function string uses its own name as the argument.
                    If .機能記号 = "W" AndAlso arg = "" Then
                        arg = .項目名
                    End If
                    機能指定実行(.機能記号, arg, hWnd, .項目名)
            End Select
        End With
    End Sub

    Private Sub MenuOpen(MenuPath指令 As String)
        Dim menuPath = GetMenuFilePath(MenuPath指令)
        ' A missing child menu file is ignored silently, with no dialog and no push.
        If Not File.Exists(menuPath) Then Return

        Form状態_push()

        ' Child menu open. Dialogで開く。
        Dim dlg As New Form_Menu
        With dlg
            ' The child inherits the original call position, so an action chosen at any depth
            ' restores the cursor to where the first menu was called.
            .式 = 式
            .hWnd = hWnd
            .呼出時マウス位置 = 呼出時マウス位置
            .Location = 新フォーム位置計算()
            .MenuFilePath = menuPath
            .ShowDialog()
            .Dispose()
        End With
        Form状態_pop()

        ' The child's field is still readable after Dispose, because it is a plain field.
        If dlg.親close指示 Then
            Me.Close()
        End If
    End Sub

    Private Function 新フォーム位置計算() As Point
        With ContextMenuStrip_Menu
            ' For example, index 3 with a row height of 22 places the child at (32, 66) in strip
            ' coordinates.
            Dim v = 選択index * 行の高さ()
            Dim p As New Point(32, v)
            Return .PointToScreen(p)
        End With
    End Function

    Private Function 行の高さ() As Integer
        With ContextMenuStrip_Menu
            Dim lc = .Items.Count
            If lc = 0 Then Return 0
            ' The strip height divided by its row count, separator included. For example, 200 / 9
            ' is about 22.2, stored as 22. The zero check above guards an empty strip.
            Return .Height / lc
        End With
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        右クリック許可 = True

        ' While the right-click menu is open, the menu neither closes nor handles drops.
        If 右menuOpened Then Return

        If Moved Then
            ' A drop is detected only when the left button is no longer held. Until then the form
            ' stays translucent.
            If (MouseButtons And MouseButtons.Left) = MouseButtons.Left Then
                ' 左ボタンドラッグ中
            Else
                ' 左ボタンドロップ
                Moved = False
                Formを画面内に収める(Me)
                Opacity = 1
            End If
        End If
        ' The usual way a menu closes: the pointer leaves it while Timer1 runs.
        If Not マウスが範囲内である(Me) Then
            Close()
            Return
        End If
    End Sub

    Private Sub Form_Menu_Move(sender As Object, e As EventArgs) Handles Me.Move
        WhenMove()
    End Sub

    Dim Moved As Boolean = False
    Dim Form状態_psv As Point
    Dim 右menuOpened As Boolean = False

    Private Sub WhenMove()
        ' Keeps the strip pinned to the client origin on every move, because the strip is a
        ' separate pop-up that does not follow the form.
        Dim c0 = PointToScreen(New Point(0, 0))
        ContextMenuStrip_Menu.Top = c0.Y
        ContextMenuStrip_Menu.Left = c0.X
        Moved = True
        Opacity = 0.25
    End Sub

    Private Sub 項目編集()
        If 選択index < 0 Then Return
        Dim 項目 = 項目List(選択index)
        ' An "M" entry opens its submenu file for editing instead of editing the entry text.
        If 項目.機能記号 = "M" Then
            Dim path = Get正式機能path(項目.機能文字列, "M")
            Menu編集(path)
        Else
            If 編集(項目) Then
                ' 変更あり
                項目List(選択index) = 項目
                RefreshMenu()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only from 文章編集 on OK. Link edits and "M" edits report no change, so no rewrite
    ''' follows.
    ''' </summary>
    Private Function 編集(ByRef 項目 As Menu項目) As Boolean
        Dim ret = False
        Form状態_push()
        With 項目
            Select Case .機能記号
                Case "K", "W", "E"
                    ret = 文章編集(項目)
                Case "_K", "_W", "_E"
                    リンク_テキスト編集(項目)
                Case "M"
                    Dim path = Get正式機能path(.機能文字列, "M")
                    Menu編集(path)
            End Select
        End With
        Form状態_pop()
        Return ret
    End Function

    Private Function 文章編集(ByRef 項目 As Menu項目) As Boolean
        Dim ret = False
        ' 実態があるK
        Dim dlg As New Form_文章入力
        With dlg
            .SetData(項目.機能記号, 項目.項目名, 項目.機能文字列)
            ' An empty Path edits the text held in the entry itself, not a file.
            .Path = ""

            If .ShowDialog = DialogResult.OK Then
                項目.機能文字列 = .TextBox文章.Text
                ret = True
            End If
            .Dispose()
        End With
        Return ret
    End Function

    Private Sub リンク_テキスト編集(ByRef 項目 As Menu項目)
        Dim dlg As New Form_文章入力
        With dlg
            ' The last character of the type gives the plain type; for example, "_W" resolves with
            ' "W". The editor is modeless, so the surrounding push/pop returns at once.
            .Path = Get正式機能path(項目.機能文字列, B_Right(項目.機能記号, 1))
            .Show()
        End With
    End Sub

    Private Sub メニューを編集する()
        Menu編集(MenuFilePath, 選択index)
    End Sub

    ''' <summary>
    ''' Opens the modeless settings form 32 pixels right of and above this menu, then closes the
    ''' menu. 初期選択ix of -1 preselects nothing.
    ''' </summary>
    Private Sub Menu編集(path As String, Optional 初期選択ix As Integer = -1)
        Form状態_push()

        Dim f As New Formメニュー設定
        With f
            .Left = Left + 32
            .Top = Top - 32
            .定義名filePath = path
            .初期選択ix = 初期選択ix
            .Show()
        End With
        Form状態_pop()
        Close()
    End Sub

    Private Sub Form状態_push()
        選択色保持_色付()

        ' Stopping the timer prevents both auto-close and key forwarding while a dialog is up.
        Timer1.Stop()
        ' Dropping TopMost lets the dialog appear above the menu.
        TopMost = False
        ContextMenuStrip_Menu.Opacity = 0.6
        ' Cursor.Position is saved so that Form状態_pop can put the cursor back after the dialog.
        Form状態_psv = Cursor.Position
    End Sub

    Private Sub Form状態_pop()
        マウスカーソル位置指定(Form状態_psv)
        ContextMenuStrip_Menu.Opacity = 1
        TopMost = True
        Timer1.Start()

        選択色保持.戻す()
        ' Under Mono the strip hides itself on a mouse-up over a row, even with AutoClose off.
        ContextMenuStrip_Menu.Show(PointToScreen(Point.Empty))
    End Sub

    ''' <summary>
    ''' Keeps the selected row coloured while focus is elsewhere. 選択色保持.戻す undoes it.
    ''' </summary>
    Private Sub 選択色保持_色付()
        If 選択index >= 0 Then
            Dim item As ToolStripMenuItem = ContextMenuStrip_Menu.Items.Item("tsmi" & 選択index)
            選択色保持.色付(item)
        End If
    End Sub

    Private Sub ContextMenuStrip右クリック_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip右クリック.Opening
        ' Per-row entries appear only when a row was targeted; a caption right-click sets 選択index
        ' to -1 first.
        Dim 選択item = 選択index >= 0
        ToolStripMenuItemメニューを編集する.Visible = 選択item
        ToolStripMenuItem名前変更.Visible = 選択item
        ToolStripMenuItem削除.Visible = 選択item
        ToolStripMenuItemコピー.Visible = 選択item
        ToolStripMenuItem切り取り.Visible = 選択item
        ' Paste is offered only while the clipboard holds a menu line.
        ToolStripMenuItem貼り付け.Enabled = Clipboard_IsMenu()

        選択色保持_色付()
    End Sub

    Private Sub ContextMenuStrip右クリック_Opened(sender As Object, e As EventArgs) Handles ContextMenuStrip右クリック.Opened
        右menuOpened = True
    End Sub

    Private Sub ContextMenuStrip右クリック_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles ContextMenuStrip右クリック.Closed
        右menuOpened = False
        選択色保持.戻す()
        ' Shown again at the client origin, because the strip can hide while the right-click menu
        ' is open.
        ContextMenuStrip_Menu.Show(PointToScreen(Point.Empty))
    End Sub

    Private Sub 基本設定()
        ' Opens the settings form modelessly and closes the menu.
        Dim f As New Form基本設定
        f.Show()
        Me.Close()
    End Sub

    Private Sub 削除()
        If 選択index < 0 Then Return
        項目List.RemoveAt(選択index)
        ' Each edit rebuilds the strip and then saves the file immediately.
        RefreshMenu()
    End Sub

    Private Sub コピー()
        If 選択index < 0 Then Return
        Dim 行文字列 = 項目List(選択index).To行
        ' The clipboard gets the entry in its file-line form, so 貼り付け can parse it back with the
        ' Menu項目 constructor.
        Clipboard_SetMenu(行文字列)
    End Sub

    Private Sub 切り取り()
        コピー()
        削除()
    End Sub

    ''' <summary>
    ''' Inserts before the selected row, or appends when no row is selected. An empty clipboard
    ''' result does nothing.
    ''' </summary>
    Private Sub 貼り付け()
        Dim c = Clipboard_GetMenu()
        If c = "" Then Return
        Dim m As New Menu項目(c)
        If 選択index >= 0 Then
            項目List.Insert(選択index, m)
        Else
            項目List.Add(m)
        End If
        RefreshMenu()
    End Sub

    ''' <summary>
    ''' Rebuilds the display before writing, so any later edit sees fresh row names.
    ''' </summary>
    Private Sub RefreshMenu()
        MenuListUp()
        WriteMenuData(MenuFilePath)
    End Sub

    Private Sub ToolStripMenuItem削除_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem削除.Click
        削除()
    End Sub

    Private Sub ToolStripMenuItemコピー_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemコピー.Click
        コピー()
    End Sub

    Private Sub ToolStripMenuItem切り取り_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem切り取り.Click
        切り取り()
    End Sub

    Private Sub ToolStripMenuItem貼り付け_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem貼り付け.Click
        貼り付け()
    End Sub

    Private Sub ToolStripMenuItem名前変更_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem名前変更.Click
        名前変更()
    End Sub

    Private Sub 名前変更()
        If 選択index < 0 Then Return

        Form状態_push()

        ' Name and key are written back together. The new key takes effect when RefreshMenu
        ' rebuilds Key項目.
        Dim 項目 = 項目List(選択index)
        Dim dlg As New Form_名前入力2
        With dlg
            .Text = "名前変更"
            .TextBox名前.Text = 項目.項目名
            .ComboBox_キー.Text = 項目.キー
            If .ShowDialog = DialogResult.OK Then
                項目.項目名 = .名前
                項目.キー = .ComboBox_キー.Text
                項目List(選択index) = 項目
                RefreshMenu()
            End If
            .Dispose()
        End With

        Form状態_pop()

    End Sub

    Private Sub ContextMenuStrip右クリック_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles ContextMenuStrip右クリック.PreviewKeyDown
        ' Space closes the whole menu form, not just the right-click menu.
        If e.KeyData = Keys.Space Then
            Close() ' Menu終了
        End If
    End Sub

    Private Sub ToolStripMenuItem_説明書_Click(sender As Object, e As EventArgs)
        説明書open()
    End Sub

    Private Sub ToolStripMenuItemその他設定_Click(sender As Object, e As EventArgs)
        基本設定()
    End Sub

    Private Sub ToolStripMenuItem_menuフォルダを開く_Click(sender As Object, e As EventArgs)
        ' Opens the settings folder through ProcessStart.
        ProcessStart(SettingsFolder)
    End Sub

    Private Sub ToolStripMenuItemメニューを編集する_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemメニューを編集する.Click
        メニューを編集する()
    End Sub

    Private Sub ToolStripMenuItem閉じる_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem閉じる.Click
        Close()
    End Sub

    Private Sub ToolStripMenuItem_呼出設定共通_Click(sender As Object, e As EventArgs)
        共通呼び出し設定()
        Close()
    End Sub

    Private Sub 新規メニュー()

        Dim dlg As New Form_名前入力2
        With dlg
            .Text = "新規メニュー名入力"
            If .ShowDialog = DialogResult.OK Then
                Dim o As New Menu項目
                With o
                    .項目名 = dlg.TextBox名前.Text
                    .キー = dlg.ComboBox_キー.Text
                    .機能記号 = "M"
                    ' A new submenu entry uses its own name as the menu path.
                    .機能文字列 = o.項目名
                    .To行()
                    項目List.Insert(選択index + 1, o)
                End With
                RefreshMenu()
                ' The menu line is saved first, then an empty file is created for the new submenu.
                MenuFile作成(o.項目名)
            End If
        End With
    End Sub

    Private Sub MenuFile作成(名 As String)
        Dim path = GetMenuFilePath(名)
        ' An existing menu file is never overwritten.
        If Not File.Exists(path) Then
            TextWriteUtf8(path, "")
        End If
    End Sub

    Private Sub ToolStripMenuItem設定_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem設定.Click
        ' Opens the call-settings form for the window in PBK_hWnd.
        Form設定呼出Open(PBK_hWnd)
    End Sub

End Class
