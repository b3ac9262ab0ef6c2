' Shows one launcher folder as a grid of buttons, one per cell, each standing for a file or
' subfolder of that folder, and keeps the layout (cell of each item, hotkey letter, grid and cell
' sizes, display options) in the tab-separated file !mouset.tsv. Load runs Joho_Read to fill Dxy
' and Dkey, then ボタン情報read, 行数と列数計算, WindowSizeSet and 初期処理, which creates the buttons and places
' the folder's entries into FileNames by their saved cells. FileNames, indexed by cell number
' y*列数+x, is the shared state: SetFileName keeps it and the button in step and sets Joho_updated,
' so the settings are rewritten on close. Opening a folder item starts a new Formランチャ with a copy
' of the history, while drag, drop, clipboard, rename and delete change files on disk before
' updating the grid.
Imports System.IO
Imports System.ComponentModel
Imports System.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Net
Imports System.Media

Public Class Formランチャ
    ''' <summary>
    ''' Must be set before the form loads: Load closes the window at once when it is not an existing
    ''' directory, and every item path is built from it by GetFilePath.
    ''' </summary>
    Public ランチャフォルダ As String
    ''' <summary>
    ''' Stack of folders left behind; ランチャフォルダを開く hands each new window its own copy, so going back
    ''' in one window does not change another's history.
    ''' </summary>
    Public ランチャフォルダ履歴 As List(Of String)
    ''' <summary>
    ''' Called with an empty string from the Closed handler when it has been set.
    ''' </summary>
    Public CallBackWhenClose As Action(Of String)
    ''' <summary>
    ''' Joho_Read resets this to False before reading a settings file and turns it on only when a
    ''' ":実行後閉じない" line is present, so a file without that line switches it off.
    ''' </summary>
    Public 実行後閉じない As Boolean = False
    ''' <summary>
    ''' A column and row pair; Joho_最低限size計算 and Get縦横数 also return counts of columns and rows in
    ''' it.
    ''' </summary>
    Public Structure XY
        Dim X As Integer
        Dim Y As Integer
        Public Sub New(ix As Integer, iy As Integer)
            X = ix
            Y = iy
        End Sub
    End Structure
    Private 最前面表示する As Boolean = False
    Private ボタン表示タイプ As String = ""
    Private 列数 As Integer = 0
    Private 行数 As Integer = 0
    ''' <summary>
    ''' Cell width, height and icon size in unscaled units; ボタン情報read and 枡目幅変更 multiply them by
    ''' 解像度倍数 to get pixels.
    ''' </summary>
    Private 枡横幅 As Integer = 100
    Private 枡縦幅 As Integer = 40
    Private 枡印幅 As Integer = 32
    Private 解像度倍数 As Double
    ''' <summary>
    ''' Saved cell of each item name as read from the settings file; Set_filenames consults it when
    ''' placing items, and Dxy再構成 rebuilds it from the current grid.
    ''' </summary>
    Private Dxy As New Dictionary(Of String, XY)
    ''' <summary>
    ''' Hotkey per item name; Dkey_Add keeps the first key for a name and ignores empty keys.
    ''' </summary>
    Private Dkey As New Dictionary(Of String, String)
    ''' <summary>
    ''' Names of the items that are folders; IsDir only checks membership here and never looks at
    ''' the disk.
    ''' </summary>
    Private LDirNames As New List(Of String)
    Private ボタン情報 As New Classランチャ_ボタン情報
    ''' <summary>
    ''' Item name per cell, "" for an empty cell; its length is IxMax+1 and is set again by 初期処理.
    ''' </summary>
    Private FileNames() As String
    ''' <summary>
    ''' Number of items found in the folder, including those that did not fit in the grid.
    ''' </summary>
    Private File項目数 As Integer
    ''' <summary>
    ''' Set when any "!….png" file exists in the folder; SetMenuButton only looks for a per-item
    ''' icon when this is on.
    ''' </summary>
    Private IsExistPngIcon As Boolean
    Private IxMax As Integer
    Private menuButtons() As Button
    Private ボタンSize As New Size
    Private ボタン格子幅 As Integer
    Private ボタンiconSize As Integer
    ''' <summary>
    ''' Starts as the form's font and is replaced by the ":Font" line of the settings file.
    ''' </summary>
    Private ボタンFont As Font = Font
    Public アイコン無 As Boolean = False
    Private タイトル等の差分サイズ As Size
    ''' <summary>
    ''' Cell under the mouse, set on hover; menu and keyboard commands act on it, and a right click
    ''' on the title bar sets it to -1 so they act on no item.
    ''' </summary>
    Private 選択ix As Integer
    ''' <summary>
    ''' Cell where the left button went down; the source of a drag inside the grid.
    ''' </summary>
    Private マウスを押さえた所のix As Integer
    ''' <summary>
    ''' Stops a single press from starting more than one drag out of the window.
    ''' </summary>
    Private Drop済 As Boolean = False

    Private Watcher As FileSystemWatcher = Nothing
    ''' <summary>
    ''' The name begins with "!", so IsNormalFile and the folder scan never show it as an item.
    ''' </summary>
    Private Const JohoFileName As String = "!mouset.tsv"
    ''' <summary>
    ''' Maps one axis of a saved cell to its new place when a row or column is inserted or deleted.
    ''' </summary>
    Class 行列挿入削除
        Private 介入種別 As String
        Private P As Integer
        Private maxp As Integer
        Public Sub New(種別 As String, Optional 位置 As Integer = 0, Optional 行列数 As Integer = 0)
            介入種別 = 種別
            P = 位置
            ' Index of the last row or column. Example, 列挿入 at P=1 with 5 columns (maxp 4): x 0
            ' stays 0, x 1 becomes 2, x 3 becomes 4, and items of the last column x 4 land in the
            ' new column 1.
            maxp = 行列数 - 1
        End Sub
        ''' <summary>
        ''' Only the two column kinds change x; any other kind returns x unchanged, so one object
        ''' moves one axis.
        ''' </summary>
        Public Function X変更(x As Integer) As Integer
            Select Case 介入種別
                Case "列挿入"
                    If x = maxp Then Return P
                    If x >= P Then Return x + 1
                Case "列削除"
                    ' Example, 列削除 at P=1 with 5 columns: items of column 1 go to the last column
                    ' 4, column 2 becomes 1 and column 4 becomes 3.
                    If x = P Then Return maxp
                    If x > P Then Return x - 1
            End Select
            Return x
        End Function
        Public Function Y変更(y As Integer) As Integer
            Select Case 介入種別
                Case "行挿入"
                    If y = maxp Then Return P
                    If y >= P Then Return y + 1
                Case "行削除"
                    If y = P Then Return maxp
                    If y > P Then Return y - 1
            End Select
            Return y
        End Function
    End Class

    Structure Joho
        Dim X As Short
        Dim Y As Short
        Dim Key As String
    End Structure
    ''' <summary>
    ''' When True, closing or running an item hides Form1; it is cleared when a folder item hands
    ''' over to a new launcher window, so Form1 stays visible for it.
    ''' </summary>
    Private 対象枠消去命令 As Boolean = True

    Private Const WM_NCRBUTTONDOWN As Int32 = &HA4
    Private Const WM_NCMBUTTONDOWN As Int32 = &HA7
    Private Const WM_NCMBUTTONUP As Int32 = &HA8
    Private Const WM_NCXBUTTONDOWN As Int32 = &HAB
    Private Const WM_NCXBUTTONUP As Int32 = &HAC
    Private Const HTCAPTION As Int32 = 2
    Private Joho_updated As Boolean
    ''' <summary>
    ''' Handles mouse buttons on the title bar, which never reach the buttons' own mouse handlers.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        'タイトルバー上で
        If (m.WParam.ToInt32() And &HFFFF) = HTCAPTION Then
            Select Case m.Msg
                Case WM_NCRBUTTONDOWN
                    '右クリックされた時
                    選択ix = -1
                    ' Clearing the selection makes the Opening handler hide the item commands, so
                    ' the menu offers only folder-wide actions.
                    ContextMenuStrip1.Show(Me, PointToClient(Cursor.Position))
                    Return
                ' A middle click on the title bar runs the item whose key is "㊥", if there is one.
                Case WM_NCMBUTTONUP
                    マウスボタン定義あれば("㊥")
                    Return
                Case WM_NCXBUTTONUP
                    ' The high word of WParam tells which extra button was released: 1 runs the
                    ' "①" item and 2 the "②" item, or their fallbacks in マウスボタン定義あれば.
                    Dim button As Integer = m.WParam.ToInt32() \ &H10000
                    Select Case button
                        Case 1
                            マウスボタン定義あれば("①")
                        Case 2
                            マウスボタン定義あれば("②")
                    End Select
                    Return
            End Select
        End If
        ' Every other message, and these messages outside the title bar, get the default handling.
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' The order matters: タイトル等の差分サイズ and 解像度倍数 must be known before Read初期処理, because the sizing
    ''' code adds the first and scales by the second.
    ''' </summary>
    Private Sub Formランチャ_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Directory.Exists(ランチャフォルダ) Then
            BeepMsg(ランチャフォルダ, "ランチャフォルダ不在")
            Close()
            Exit Sub
        End If
        ' The window is placed once before the grid is built and again by マウス位置が中央にwindow配置 once
        ' the size is known.
        Module1.Formをマウス位置に配置(Me, ClientSize.Height * 0.5)
        ' A watcher that cannot start only beeps; the launcher works without it, but deleted files
        ' are then not cleared from the grid.
        Try
            WatcherStart()
        Catch ex As Exception
            BeepMsg(ex.Message, "Watcher")
        End Try
        タイトル設定()
        タイトル等の差分サイズ = Size - ClientSize
        解像度倍数 = 解像度倍数取得(Me)
        Read初期処理()
        マウス位置が中央にwindow配置()
    End Sub

    ''' <summary>
    ''' Full opacity and the topmost option are applied only once the window is on screen.
    ''' </summary>
    Private Sub Formランチャ_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Opacity = 1
        TopMost = 最前面表示する

    End Sub

    ''' <summary>
    ''' The watcher is stopped first, then the settings are written only if something changed, then
    ''' the caller is notified.
    ''' </summary>
    Private Sub Formランチャ_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        If Watcher IsNot Nothing Then Watcher.Dispose()
        If Joho_updated Then
            Joho_write()
        End If
        If IsNothing(CallBackWhenClose) = False Then
            CallBackWhenClose("")
        End If
        If 対象枠消去命令 Then
            Form1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Joho_Read sets the grid and size options, ボタン情報read scales them, 行数と列数計算 needs Dxy from
    ''' Joho_Read, and only then can the window be sized and the buttons made; 行列編集 repeats the
    ''' whole sequence after rewriting the file.
    ''' </summary>
    Private Sub Read初期処理()
        Joho_Read()
        ボタン情報read()
        行数と列数計算()
        WindowSizeSet()
        初期処理()
    End Sub
    ''' <summary>
    ''' Rebuilds FileNames from scratch for the current grid, so the old names are dropped and
    ''' ランチャフォルダ読込表示 fills them again. Example: 5 columns by 4 rows gives IxMax 19.
    ''' </summary>
    Private Sub 初期処理()
        IxMax = 行数 * 列数 - 1
        ReDim FileNames(IxMax)
        ボタン生成()
        ランチャフォルダ読込表示()
        ' The triangle tells the user that the folder holds more items than the grid has cells, so
        ' some are not shown.
        If (列数 * 行数 < File項目数) Then Label三角形.Visible = True Else Label三角形.Visible = False
    End Sub
    ''' <summary>
    ''' Gets this process's id and brings its main window forward with AppActivate.
    ''' </summary>
    Private Sub DoActivate()
        '他のアプリをアクティブにした時にフォーカスを取り戻すテスト
        Dim p = Process.GetCurrentProcess
        Dim pid = p.Id
        p.Close()
        p.Dispose()
        AppActivate(pid)
    End Sub
    ''' <summary>
    ''' Under the launcher settings folder the title drops that prefix and the following backslash,
    ''' hence the +2 for Mid's 1-based start. Example: settings folder "C:\L" (length 4) and folder
    ''' "C:\L\A\B" gives Mid from 6, "A\B", shown as "A▶B".
    ''' </summary>
    Private Sub タイトル設定()
        Dim title As String
        Dim nlen = Len(SettingsFolder_Launcher)
        If B_Left(ランチャフォルダ, nlen) = SettingsFolder_Launcher Then
            title = Mid(ランチャフォルダ, nlen + 2)
        Else
            title = ランチャフォルダ
        End If
        title = Replace(title, "\", "▶")
        Text = title
    End Sub

    ''' <summary>
    ''' Brings an existing window back: TopMost is set on for the activation and then set off again.
    ''' </summary>
    Public Sub ReStart()
        TopMost = True
        Activate()
        マウス位置が中央にwindow配置()
        TopMost = False
        タイトル設定()
    End Sub
    ''' <summary>
    ''' Loads the colours and grid gap for the chosen button type and turns the unscaled sizes into
    ''' pixels; the icon is never smaller than 16 pixels here.
    ''' </summary>
    Private Sub ボタン情報read()
        ボタン情報.読込(ボタン表示タイプ)
        ボタンSize.Width = 枡横幅 * 解像度倍数
        ボタンSize.Height = 枡縦幅 * 解像度倍数
        ボタン格子幅 = ボタン情報.格子幅 * 解像度倍数
        ボタンiconSize = 枡印幅 * 解像度倍数
        If ボタンiconSize < 16 Then ボタンiconSize = 16
        Panel1.BackColor = ボタン情報.格子色
    End Sub
    ''' <summary>
    ''' Clears both maps before reading, so a name missing from the file loses its saved cell and
    ''' key.
    ''' </summary>
    Private Sub Joho_Read()
        Dxy.Clear()
        Dkey.Clear()
        ボタンFont = Me.Font
        Dim pathx As String = GetJohoTextPath()
        ' Without a settings file only the first load gets the defaults (type A, 5 by 4 cells of
        ' 100 by 40); on later calls the current values are kept.
        If pathx = "" Then
            If ボタン表示タイプ = "" Then
                ボタン表示タイプ = "A"
                列数 = 5
                行数 = 4
                枡横幅 = 100
                枡縦幅 = 40
            End If
            Exit Sub
        End If
        実行後閉じない = False
        Dim johotext = TextReadUtf8(pathx)
        ' Each line is either an option ":name<TAB>value" or an item "name<TAB>x<TAB>y<TAB>key".
        ' The empty text after the last CRLF gives a one-field line, which the four-field check
        ' skips.
        Dim L1() As String = Split(johotext, vbCrLf)
        For i1 = 0 To L1.Length - 1
            Dim L2() As String = Split(L1(i1), vbTab)
            ' b is reset on every line so no coordinates carry over from the previous item.
            Dim b As XY : b = Nothing
            Dim key1 = L2(0)
            If B_Left(key1, 1) = ":" Then
                Dim value As String = ""
                If L2.Length > 1 Then value = L2(1)
                Select Case Mid(key1, 2)
                    Case "行数" : 行数 = ValInt(value)
                    Case "列数" : 列数 = ValInt(value)
                    Case "枡横幅" : 枡横幅 = ValInt(value)
                    Case "枡縦幅" : 枡縦幅 = ValInt(value)
                    Case "枡印幅" : 枡印幅 = ValInt(value)
                    Case "表現" : ボタン表示タイプ = value
                    ' These three are flags: the line's value is ignored and its presence turns
                    ' the option on. Only 実行後閉じない is reset at the start of a read.
                    Case "実行後閉じない" : 実行後閉じない = True
                    Case "最前面表示する" : 最前面表示する = True
                    Case "アイコン無" : アイコン無 = True
                    Case "Font" : ボタンFont = StringToFont(value)
                End Select
            Else
                ' Item lines with any other field count are skipped. Example:
                ' "memo.txt<TAB>2<TAB>1<TAB>A" puts memo.txt in column 2, row 1 with hotkey A.
                If L2.Length <> 4 Then Continue For
                b.X = ValInt(L2(1))
                b.Y = ValInt(L2(2))
                Dim f As String = L2(3)
                ' If a name appears twice, its first line decides the cell, and Dkey_Add likewise
                ' keeps the first key.
                If Dxy.ContainsKey(key1) = False Then Dxy.Add(key1, b)
                Dkey_Add(key1, f)
            End If
        Next
        ' Reading does not count as a change, so an unchanged layout is not rewritten on close.
        Joho_updated = False
    End Sub
    ''' <summary>
    ''' Looks for the settings file in the folder and then in each parent, stopping at
    ''' SettingsFolder_Launcher. Example: only L has the file and the folder is L\A\B, so
    ''' L\!mouset.tsv is returned, while Joho_write saves into L\A\B, which then gets its own file.
    ''' </summary>
    Private Function GetJohoTextPath() As String
        Dim f As String = ランチャフォルダ
        Do
            ' Path.GetDirectoryName returns Nothing above a drive root, and Nothing equals "" in a
            ' VB string comparison, so the walk ends there too.
            If f = "" Then
                Return ""
            End If
            Dim johoPath As String = Path.Combine(f, JohoFileName)
            If File.Exists(johoPath) Then
                Return johoPath
            End If
            If f = SettingsFolder_Launcher Then
                Return ""
            End If
            f = Path.GetDirectoryName(f)
        Loop
    End Function
    ''' <summary>
    ''' Val reads the leading number and stops at the first non-numeric character, so "12px" gives
    ''' 12 and "" gives 0.
    ''' </summary>
    Private Function ValInt(s As String) As Integer
        Return Val(s)
    End Function
    ''' <summary>
    ''' Writes the options and then one line per occupied cell in the format Joho_Read expects,
    ''' always to the current folder's file. Items that did not fit in the grid are not written, so
    ''' their saved cells and keys are dropped.
    ''' </summary>
    Private Sub Joho_write(
                           Optional 介入する As Boolean = False,
                           Optional 介入計算 As 行列挿入削除 = Nothing
                           )
        Dim Sb As New StringBuilder()
        Sb.Append(":行数" & vbTab & 行数 & vbCrLf)
        Sb.Append(":列数" & vbTab & 列数 & vbCrLf)
        Sb.Append(":枡横幅" & vbTab & 枡横幅 & vbCrLf)
        Sb.Append(":枡縦幅" & vbTab & 枡縦幅 & vbCrLf)
        Sb.Append(":枡印幅" & vbTab & 枡印幅 & vbCrLf)
        Sb.Append(":表現" & vbTab & ボタン表示タイプ & vbCrLf)
        Sb.Append(":Font" & vbTab & FontToString(ボタンFont) & vbCrLf)

        If 実行後閉じない Then Sb.Append(":実行後閉じない" & vbCrLf)
        If 最前面表示する Then Sb.Append(":最前面表示する" & vbCrLf)
        If アイコン無 Then Sb.Append(":アイコン無" & vbCrLf)

        For i = 0 To IxMax
            Dim nam = FileNames(i)
            If nam = "" Then Continue For
            Dim key = Dkey_Get(nam)
            Dim x = ItoX(i)
            Dim y = ItoY(i)
            ' When a row or column is being inserted or deleted, the coordinates pass through
            ' 行列挿入削除, so the re-read places every item in its shifted cell.
            If 介入する Then
                x = 介入計算.X変更(x)
                y = 介入計算.Y変更(y)
            End If
            Sb.Append(nam & vbTab & x & vbTab & y & vbTab & key & vbCrLf)
        Next
        TextWriteUtf8(Joho_GetPath(), Sb.ToString)
    End Sub
    ''' <summary>
    ''' The command's first character, 行 or 列, picks the axis, and p is the selected cell's row or
    ''' column. The shifted layout is written to disk and the whole grid is rebuilt from it; the
    ''' counts stay the same, so an insertion takes in the items of the last row or column.
    ''' </summary>
    Private Sub 行列編集(cmd As String)
        Dim 介入種別 As String = B_Left(cmd, 1)
        Dim p As Integer
        Dim maxp As Integer
        Select Case 介入種別
            Case "行"
                p = ItoY(選択ix)
                maxp = 行数
            Case "列"
                p = ItoX(選択ix)
                maxp = 列数
        End Select
        Dim 行列変更 = New 行列挿入削除(cmd, p, maxp)
        Joho_write(True, 行列変更)
        ' The old buttons are disposed while 行数 and 列数 still match the old array, before Read初期処理
        ' changes them.
        MenuButtons消去()
        Read初期処理()
    End Sub

    Private Function Joho_GetPath() As String
        Return GetFilePath(JohoFileName)
    End Function
    Private Function GetFilePath(file As String) As String
        Return Path.Combine(ランチャフォルダ, file)
    End Function

    ''' <summary>
    ''' The largest saved column and row plus one are the least the grid may have, and the window's
    ''' MinimumSize is set to match, so a resize cannot hide a saved item. Example: items at (4,2)
    ''' and (1,3) need 5 columns and 4 rows; an empty Dxy gives 1 by 1.
    ''' </summary>
    Private Function Joho_最低限size計算() As XY
        Dim xn As Integer = 0
        Dim yn As Integer = 0
        Dim b As XY
        For Each d In Dxy
            b = d.Value
            xn = Math.Max(xn, b.X)
            yn = Math.Max(yn, b.Y)
        Next
        xn += 1
        yn += 1
        MinimumSize = Get領域size(xn, yn) + タイトル等の差分サイズ
        Return New XY(xn, yn)
    End Function

    ''' <summary>
    ''' A new item goes into the selected cell when it is empty, otherwise into the first empty
    ''' cell. When the grid is full nothing is recorded, not even the key or the folder flag.
    ''' </summary>
    Private Sub Joho_add(filename As String, key As String, isdir As Boolean)
        Dim ix As Integer
        If GetFilename(選択ix) = "" Then
            ix = 選択ix
        Else
            ix = Get未登録欄()
            If ix < 0 Then Exit Sub
        End If
        ' The folder flag is added before SetFileName so the button is drawn as a folder.
        If isdir Then LDirNames_Add(filename)
        Dkey_Add(filename, key)
        SetFileName(ix, filename)
        Joho_updated = True
    End Sub
    ''' <summary>
    ''' A name that is not in the grid still has its key and folder flag removed.
    ''' </summary>
    Private Sub Joho_delete(file As String)
        Dim ix As Integer = GetIxFromName(file)
        If ix >= 0 Then
            SetFileName(ix, "")
        End If
        Dkey.Remove(file)
        If LDirNames.Contains(file) Then LDirNames.Remove(file)
        Joho_updated = True
    End Sub
    Private Sub LDirNames_Add(file As String)
        If LDirNames.Contains(file) = False Then LDirNames.Add(file)
    End Sub
    ''' <summary>
    ''' If the name is not yet in the grid, i_old is -1, SetFileName ignores it, and the call only
    ''' places the name at i_new.
    ''' </summary>
    Private Sub Joho_move(filename As String, i_new As Integer)
        Dim i_old As Integer = GetIxFromName(filename)
        SetFileName(i_old, "")
        SetFileName(i_new, filename)
    End Sub
    ''' <summary>
    ''' The folder flag is read before Joho_delete clears it. The name comes back in 選択ix when that
    ''' cell is empty, which it is after the delete when the renamed item was the selected one.
    ''' </summary>
    Private Sub Joho_rename(fileName As String, newFileName As String, newKey As String)
        Dim isフォルダ = IsDir(fileName)
        Joho_delete(fileName)
        Joho_add(newFileName, newKey, isフォルダ)
    End Sub
    ''' <summary>
    ''' Cell numbers run row by row. Example: with 5 columns, cell 12 is column 2, row 2.
    ''' </summary>
    Private Function ItoX(i As Integer) As Integer
        Return i Mod 列数
    End Function
    Private Function ItoY(i As Integer) As Integer
        Return Int(i / 列数)
    End Function
    ''' <summary>
    ''' A negative index, such as 選択ix of -1, reads as an empty cell.
    ''' </summary>
    Private Function GetFilename(i As Integer) As String
        If i < 0 Then Return ""
        Return FileNames(i)
    End Function
    ''' <summary>
    ''' Every change to a cell made by the user goes through here, so the button is redrawn and the
    ''' layout is marked for saving; negative indices, from names not found, are ignored.
    ''' </summary>
    Private Sub SetFileName(i As Integer, filename As String)
        If i < 0 Then Exit Sub
        FileNames(i) = filename
        SetMenuButton(i)
        Joho_updated = True
    End Sub
    Private Function GetIxFromName(file As String) As Integer
        For i = 0 To IxMax
            If FileNames(i) = file Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Finds the first cell whose item carries key k; callers pass hotkey letters or the
    ''' mouse-button marks ①, ② and ㊥.
    ''' </summary>
    Private Function Joho_GetIxFromKey(k As String) As Integer
        For i = 0 To IxMax
            Dim fn As String = FileNames(i)
            If Dkey_Get(fn) = k Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Takes the middle cell, for example (2,1), cell 7, in a 5 by 4 grid, and places the window so
    ''' that the mouse cursor lands on that button.
    ''' </summary>
    Private Sub マウス位置が中央にwindow配置()
        Dim xc = Int((列数 - 1) * 0.5)
        Dim yc = Int((行数 - 1) * 0.5)
        Dim ix = XYtoI(xc, yc)
        Module1.Formをマウス位置に配置(Me, ClientSize.Height * 0.5)
        Module1.マウスカーソル位置指定(menuButtons(ix))

    End Sub
    ''' <summary>
    ''' The grid only grows here, to cover the saved cells; it never becomes smaller than the counts
    ''' in the settings.
    ''' </summary>
    Private Sub 行数と列数計算()
        Dim xy As XY = Joho_最低限size計算()
        列数 = Math.Max(列数, xy.X)
        行数 = Math.Max(行数, xy.Y)
    End Sub
    Private Sub WindowSizeSet()
        Dim size = Get領域size(列数, 行数)
        Panel1.Size = size
        size += タイトル等の差分サイズ
        Me.Size = size
    End Sub
    ''' <summary>
    ''' Each cell takes its button size plus one gap, and one more gap closes the far edge. Example:
    ''' 100 by 40 buttons with a gap of 2 in a 5 by 4 grid give 102*5+2 = 512 by 42*4+2 = 170.
    ''' </summary>
    Private Function Get領域size(xn As Integer, yn As Integer) As Size
        Return New Size((ボタンSize.Width + ボタン格子幅) * xn + ボタン格子幅,
                        (ボタンSize.Height + ボタン格子幅) * yn + ボタン格子幅)
    End Function
    ''' <summary>
    ''' Each button's Name is its cell number, which ButtonNameVal reads back in every handler.
    ''' DragEnter and DragOver share one handler, so the drop effect is worked out again as the
    ''' mouse moves.
    ''' </summary>
    Private Sub ボタン生成()
        ReDim menuButtons(IxMax)
        Me.SuspendLayout()
        Panel1.BackColor = ボタン情報.格子色
        For i As Integer = 0 To IxMax
            menuButtons(i) = New Button()
            With menuButtons(i)
                .ForeColor = ボタン情報.backColor0
                .BackColor = ボタン情報.backColor0
                .FlatAppearance.BorderColor = ボタン情報.枠色
                .ImageAlign = ボタン情報.ImageAlign
                .TextAlign = ボタン情報.textAlign
                .TextImageRelation = ボタン情報.TextImageRelation
                .FlatStyle = ボタン情報.FlatStyle
                .FlatAppearance.BorderSize = ボタン情報.枠幅
                .ContextMenuStrip = ContextMenuStrip1
                .Name = i.ToString
                .Size = ボタンSize
                .Font = ボタンFont
                .Location = GetボタンLocation(i)
                .TabStop = False
                .AllowDrop = True
                AddHandler .MouseHover, AddressOf MenuBottons_MouseHover
                AddHandler .MouseDown, AddressOf MenuBottons_MouseDown
                AddHandler .MouseUp, AddressOf MenuBottons_MouseUp
                AddHandler .DragDrop, AddressOf MenuBottons_DragDrop
                AddHandler .DragEnter, AddressOf MenuBottons_DragEnter
                AddHandler .DragOver, AddressOf MenuBottons_DragEnter
                AddHandler .MouseMove, AddressOf MenuBottons_MouseMove
                AddHandler .Enter, AddressOf MenuBottons_Enter
            End With
        Next
        Panel1.Controls.AddRange(menuButtons)
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' Relies on 行数*列数 still matching the array built by ボタン生成.
    ''' </summary>
    Private Sub MenuButtons消去()
        Dim end1 = 行数 * 列数 - 1
        For i = 0 To end1
            menuButtons(i).Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Folders are listed before files, so new items without a saved cell take the first free cells
    ''' folders first. "!" files are skipped apart from noting that PNG icons exist. On an error the
    ''' grid may stay cleared and the message goes to the title.
    ''' </summary>
    Private Sub ランチャフォルダ読込表示()
        Try
            Dim d1() As String = Directory.GetDirectories(ランチャフォルダ)
            Dim f1() As String = Directory.GetFiles(ランチャフォルダ)
            FileNames_クリア()
            Dim fn As New List(Of String)
            LDirNames.Clear()
            For Each d In d1
                If (IsNormalFile(d) = True) Then
                    Dim dirname = Path.GetFileName(d)
                    LDirNames.Add(dirname)
                    fn.Add(dirname)
                End If
            Next
            IsExistPngIcon = False
            For Each f In f1
                Dim filename = Path.GetFileName(f)
                If B_Left(filename, 1) = "!" Then
                    If Path.GetExtension(filename).ToLower = ".png" Then IsExistPngIcon = True
                Else
                    If (IsNormalFile(f) = True) Then fn.Add(filename)
                End If
            Next
            Set_filenames(fn)
            ' Counts every listed item, including those that do not fit in the grid.
            File項目数 = fn.Count
        Catch ex As Exception
            BeepTitle(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the message in the title after a beep, marked with a star.
    ''' </summary>
    Private Sub BeepTitle(msg As String)
        Beep()
        Text = "★" + msg
    End Sub
    ''' <summary>
    ''' Also blanks every button, so items that are not placed again show as empty cells.
    ''' </summary>
    Private Sub FileNames_クリア()
        For ix = 0 To IxMax
            FileNames(ix) = ""
            ClrMenuButton(ix)
        Next
    End Sub

    ''' <summary>
    ''' Two passes: items with a saved cell go there first, then the other names fill the first free
    ''' cells in row order. When the grid is full Get未登録欄 gives -1 and the item is not shown.
    ''' </summary>
    Private Sub Set_filenames(lfiles As List(Of String))
        Dim lnew As New List(Of String)
        Dim ix As Integer
        Dim xy As XY
        For Each filename In lfiles
            If Dxy.ContainsKey(filename) Then
                xy = Dxy(filename)
                ix = XYtoI(xy.X, xy.Y)
                Set_filenames(ix, filename)
            Else
                lnew.Add(filename)
            End If
        Next
        For Each filename In lnew
            ix = Get未登録欄()
            Set_filenames(ix, filename)
        Next
    End Sub
    ''' <summary>
    ''' Unlike SetFileName this does not set Joho_updated, so placing items while loading does not
    ''' force a save.
    ''' </summary>
    Private Sub Set_filenames(i As Integer, file As String)
        If i < 0 Then Exit Sub
        FileNames(i) = file
        SetMenuButton(i)
    End Sub
    ''' <summary>
    ''' Compares names without regard to case.
    ''' </summary>
    Private Function GetIfromFileName(file As String) As Integer
        file = file.ToLower
        For i = 0 To IxMax
            If FileNames(i).ToLower = file Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Scans in row order, so the top-left free cell comes first; -1 means the grid is full.
    ''' </summary>
    Private Function Get未登録欄() As Integer
        For ix = 0 To IxMax
            If FileNames(ix) = "" Then
                Return ix
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Excludes the launcher's own "!" files and anything hidden or marked system. Reading the
    ''' attributes of a path that has just vanished throws, which the scan's Try catches.
    ''' </summary>
    Private Function IsNormalFile(path As String) As Boolean
        If path = "" Then Return False
        If B_Left(IO.Path.GetFileName(path), 1) = "!" Then Return False
        Dim attr As FileAttributes = System.IO.File.GetAttributes(path)
        If (attr And FileAttributes.System) = FileAttributes.System Then Return False
        If (attr And FileAttributes.Hidden) = FileAttributes.Hidden Then Return False
        Return True
    End Function
    ''' <summary>
    ''' The inverse of ItoX and ItoY. Example: column 2, row 2 with 5 columns is cell 12.
    ''' </summary>
    Private Function XYtoI(x As Integer, y As Integer) As Integer
        Return y * 列数 + x
    End Function
    Private Sub SetButtonAll()
        For i = 0 To IxMax
            SetMenuButton(i)
        Next
    End Sub
    ''' <summary>
    ''' Text colour equals the back colour, so an empty cell shows nothing, and it stays a drop
    ''' target.
    ''' </summary>
    Private Sub ClrMenuButton(ix As Integer)
        With menuButtons(ix)
            .AllowDrop = True
            .ForeColor = ボタン情報.backColor0
            .BackColor = ボタン情報.backColor0
            .FlatAppearance.BorderColor = ボタン情報.枠色
            .Text = ""
            .Image = Nothing
        End With
    End Sub
    ''' <summary>
    ''' The image is chosen in this order: the item's own "!name.png" icon, then by kind (folder
    ''' icon, function image for .utf8, a thumbnail for images, a resource for .url, the shell icon
    ''' otherwise). The hotkey is painted onto that image even when アイコン無 keeps it off the button.
    ''' </summary>
    Private Sub SetMenuButton(ix As Integer)
        Dim file As String = GetFilename(ix)
        If file = "" Then
            ClrMenuButton(ix)
            Exit Sub
        End If
        ' The default label is the name without its extension; function files use the name from
        ' C_機能file名解釈 instead.
        Dim menuText As String = Path.GetFileNameWithoutExtension(file)
        Dim menuImage As Image = Nothing
        If IsExistPngIcon Then
            Dim iconPath = GetPngFile(file)
            If iconPath <> "" Then
                menuImage = GetUserIcon(iconPath)
            End If
        End If

        With menuButtons(ix)
            Dim isフォルダ = IsDir(file)
            Dim backcolor = ボタン情報.backColor2
            Dim forecolor = ボタン情報.foreColor2
            If isフォルダ Then
                If IsNothing(menuImage) Then menuImage = GetFolderImage()
                forecolor = ボタン情報.foreColor1
                backcolor = ボタン情報.backColor1
            Else
                Select Case Path.GetExtension(file).ToLower
                    Case ".utf8"
                        Dim cf As New C_機能file名解釈(file)
                        menuText = cf.名前
                        backcolor = ボタン情報.backColor3
                        forecolor = ボタン情報.foreColor3
                        If IsNothing(menuImage) Then menuImage = Get機能Iamge(cf.機能記号)
                        Select Case cf.機能記号
                            Case "L"
                                ' Launcher links of kind L get the folder layout for the hotkey
                                ' mark, though their colours stay those of function files.
                                isフォルダ = True
                        End Select

                    Case ".jpg", ".jpeg", ".png", ".gif"
                        If IsNothing(menuImage) Then
                            menuImage = Get画像Iamge(file)
                        End If
                    Case ".url"
                        If IsNothing(menuImage) Then
                            menuImage = GetUrlImage(file)
                        End If
                    Case Else
                        If IsNothing(menuImage) Then
                            menuImage = GetElseIconImage(file)
                        End If
                End Select
            End If
            .BackColor = backcolor
            .ForeColor = forecolor
            .FlatAppearance.BorderColor = ボタン情報.枠色
            .Font = ボタンFont
            ' Paints onto the image object itself, so the mark becomes part of the picture set on
            ' the button.
            ABCキー字描画(menuImage, Dkey_Get(file), isフォルダ)

            If アイコン無 = False Then .Image = menuImage
            menuText = 全角の禁止文字を半角化(menuText)
            .Text = menuText
        End With
    End Sub

    Private Function GetUrlImage(file As String) As Image
        Return GetImg32(My.Resources.弓)
    End Function
    ''' <summary>
    ''' Uses the icon associated with the file, Nop48 when the file is missing, and 弓 when
    ''' extraction fails, scaled to a square of the icon size. If scaling fails the result is
    ''' Nothing and the button shows no image.
    ''' </summary>
    Private Function GetElseIconImage(file As String) As Image
        Dim b1 As Bitmap
        Try
            Dim filepath = GetFilePath(file)
            If IO.File.Exists(filepath) Then
                Dim icon = System.Drawing.Icon.ExtractAssociatedIcon(filepath)
                b1 = icon.ToBitmap
            Else
                b1 = My.Resources.Nop48
            End If
        Catch ex As Exception
            b1 = My.Resources.弓
        End Try
        Dim isize As Integer = ボタンiconSize
        Dim img As Image = Nothing
        Try
            img = b1.GetThumbnailImage(isize, isize, Nothing, IntPtr.Zero)
        Catch ex As Exception
        End Try
        b1.Dispose()
        Return img
    End Function

    ''' <summary>
    ''' Fits the picture into the icon square, keeping its aspect ratio, centred on light gray. A
    ''' file that cannot be opened as a bitmap falls back to the associated icon.
    ''' </summary>
    Private Function Get画像Iamge(file As String) As Image
        Dim bmp As Bitmap
        Try
            bmp = New Bitmap(GetFilePath(file))
        Catch ex As Exception
            ' A damaged image gets the fallback icon, and the other items are still placed.
            Return GetElseIconImage(file)
        End Try
        Dim w As Integer = bmp.Width
        Dim h As Integer = bmp.Height
        Dim maxsize As Integer = ボタンiconSize
        Dim dx As Integer = 0
        Dim dy As Integer = 0
        ' Example: a 200 by 100 picture with a 32-pixel icon gives h = 16, w = 32 and dy = 8, so
        ' it sits in the middle band of the square.
        If w > h Then
            h = maxsize * h / w
            w = maxsize
            dy = (maxsize - h) * 0.5
        Else
            w = maxsize * w / h
            h = maxsize
            dx = (maxsize - w) * 0.5
        End If
        Dim image1 = bmp.GetThumbnailImage(w, h, Nothing, IntPtr.Zero)
        bmp.Dispose()
        Dim bmp2 = New Bitmap(maxsize, maxsize)
        Dim imgGraphics As Graphics = Graphics.FromImage(bmp2)
        imgGraphics.FillRectangle(System.Drawing.Brushes.LightGray, 0, 0, maxsize, maxsize)
        imgGraphics.DrawImage(image1, dx, dy, w, h)
        imgGraphics.Dispose()
        image1.Dispose()
        Return bmp2
    End Function
    ''' <summary>
    ''' Scales like Get画像Iamge but returns the fitted image itself, without padding to a square; dx
    ''' and dy are worked out but not applied.
    ''' </summary>
    Private Function GetUserIcon(file As String) As Image
        Dim bmp As Bitmap
        Try
            bmp = New Bitmap(GetFilePath(file))
        Catch ex As Exception
            ' A damaged icon is passed over, and the item gets its usual image.
            Return Nothing
        End Try
        Dim w As Integer = bmp.Width
        Dim h As Integer = bmp.Height
        Dim maxsize = ボタンiconSize
        Dim dx = 0
        Dim dy = 0
        If w > h Then
            h = maxsize * h / w
            w = maxsize
            dy = (maxsize - h) * 0.5
        Else
            w = maxsize * w / h
            h = maxsize
            dx = (maxsize - w) * 0.5
        End If
        Dim image1 = bmp.GetThumbnailImage(w, h, Nothing, IntPtr.Zero)
        bmp.Dispose()
        Return image1
    End Function

    ''' <summary>
    ''' Membership in LDirNames only, compared with case.
    ''' </summary>
    Private Function IsDir(file As String) As Boolean
        Return LDirNames.Contains(file)
    End Function
    Private Function Dkey_Get(file As String) As String
        If Dkey.ContainsKey(file) Then
            Return Dkey(file)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Empty keys are ignored and an existing key is kept; Dkey_Set is the way to replace or remove
    ''' one.
    ''' </summary>
    Private Sub Dkey_Add(file As String, k As String)
        If k = "" Then Exit Sub
        If Dkey.ContainsKey(file) Then Exit Sub
        Dkey.Add(file, k)
    End Sub

    ''' <summary>
    ''' An empty key removes the item's hotkey; any call marks the layout for saving.
    ''' </summary>
    Private Sub Dkey_Set(file As String, k As String)
        If k = "" Then
            Dkey.Remove(file)
        Else
            If Dkey.ContainsKey(file) Then
                Dkey(file) = k
            Else
                Dkey_Add(file, k)
            End If
        End If
        Joho_updated = True
    End Sub

    ''' <summary>
    ''' Trims the text and turns each ";" into a line break, and also half-width and full-width
    ''' spaces when the flag is set. Example: "a b;c" with the flag becomes three lines a, b, c.
    ''' </summary>
    Public Function 文字列整形(text As String, スペースで改行 As Boolean) As String
        Dim s = text.Trim
        If スペースで改行 Then
            s = Replace(s, " ", vbCrLf)
            s = Replace(s, "　", vbCrLf)
        End If
        s = Replace(s, ";", vbCrLf)
        Return s
    End Function
    ''' <summary>
    ''' Draws the key in a square half the icon's size: for folders it is offset by a quarter of the
    ''' icon over a fully transparent fill, for other items it sits at the bottom left over a
    ''' translucent fill. Example: a 32-pixel icon gives the folder box (8,8,16,16) and the file box
    ''' (0,16,16,16).
    ''' </summary>
    Private Sub ABCキー字描画(ByRef img As Image, key As String, isFolder As Boolean)
        If key = "" Then Exit Sub
        Dim w As Integer = ボタンiconSize * 0.5
        Dim w1 As Integer = w * 0.5
        Dim x As Integer
        Dim y As Integer
        Dim fcol As Color
        If isFolder Then
            x = w1
            y = w1
            fcol = Color.FromArgb(0, 255, 220, 180)
        Else
            x = 0
            y = w
            fcol = Color.FromArgb(200, 255, 230, 200)
        End If
        Dim rect As New Rectangle(x, y, w, w)
        Dim brush As Brush = New System.Drawing.SolidBrush(Color.Red)
        ' Integer division scales the 9-point font with the unscaled icon width, e.g. 48 gives 13
        ' points; 解像度倍数 plays no part here.
        Dim size = 9 * 枡印幅 \ 32
        Dim ff As New Font("Arial Black", size)
        Dim g As Graphics = Graphics.FromImage(img)
        Dim p1 As New Pen(Color.Red)
        Dim b1 As New SolidBrush(fcol)
        g.FillRectangle(b1, x, y, w, w)
        g.DrawString(key, ff, brush, rect)
        g.Dispose()
        brush.Dispose()
        ff.Dispose()
        p1.Dispose()
        b1.Dispose()
    End Sub
    Private Function GetFolderImage() As Image
        Return GetImg32(My.Resources.folder64)
    End Function
    ''' <summary>
    ''' Kind L is drawn as a folder with the shortcut overlay. A two-character kind is a link: its
    ''' last character picks the image and the overlay is added.
    ''' </summary>
    Private Function Get機能Iamge(機能記号 As String) As Image
        If 機能記号 = "L" Then
            Return GetImg32(My.Resources.folder64, True)
        End If
        Dim isLink As Boolean = False
        If Len(機能記号) = 2 Then
            isLink = True
            機能記号 = B_Right(機能記号, 1)
        End If
        Dim bmp = Module機能.機能Iamge(機能記号)
        Return GetImg32(bmp, isLink)
    End Function
    ''' <summary>
    ''' Stretches the source to the icon square and, for links, draws the shortcut overlay in the
    ''' bottom-left quarter. The source image is disposed here, so callers pass one obtained just
    ''' for this call.
    ''' </summary>
    Private Function GetImg32(b As Image, Optional isLink As Boolean = False) As Bitmap
        Dim w As Integer
        w = ボタンiconSize
        Dim bm2 As New Bitmap(w, w)
        Dim g As Graphics = Graphics.FromImage(bm2)
        g.DrawImage(b, 0, 0, w, w)
        If isLink Then
            Dim img = My.Resources.ショートカット32

            Dim h As Integer = w * 0.5
            g.DrawImage(img, 0, h, h, h)
        End If

        g.Dispose()
        b.Dispose()
        Return bm2
    End Function

    ''' <summary>
    ''' Builds the title from the path below the settings folder, drops a two-character prefix when
    ''' its second character is a space, and joins the parts with " ▶ ". Example: "1 Tools\a Sub"
    ''' becomes "Tools ▶ Sub".
    ''' </summary>
    Private Sub タイトル表示(付加 As String)
        Dim len = Module1.SettingsFolder_Launcher.Length
        Dim s As String = Mid(ランチャフォルダ, len + 2)
        Dim sb As New StringBuilder()
        If s <> "" Then
            Dim ss() As String = Split(s, "\")
            For i = 0 To ss.Length - 1
                Dim t As String = ss(i)
                If Mid(t, 2, 1) = " " Then t = Mid(t, 3)
                If i > 0 Then sb.Append(" ▶ ")
                sb.Append(t)
            Next
        End If
        Text = sb.ToString & 付加
    End Sub
    ''' <summary>
    ''' Example: cell 7 with 5 columns, 100 by 40 buttons and a gap of 2 is column 2, row 1, at
    ''' (2*102+2, 1*42+2) = (206, 44).
    ''' </summary>
    Private Function GetボタンLocation(i As Integer) As Point
        Dim x As Integer = ItoX(i)
        Dim y As Integer = ItoY(i)
        Return New Point() With {
        .X = x * (ボタンSize.Width + ボタン格子幅) + ボタン格子幅,
        .Y = y * (ボタンSize.Height + ボタン格子幅) + ボタン格子幅
        }
    End Function
    ''' <summary>
    ''' A size change made while the left button is down is the user dragging the border; the timer
    ''' then follows the drag, and the white panel marks that mode.
    ''' </summary>
    Private Sub Formランチャ_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If CanFocus Then
            If 左ボタンが押されている() Then
                If Timer_WindowSize変更時.Enabled = False Then
                    Timer_WindowSize変更時.Start()
                    Panel1.BackColor = Color.White
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' While the button is held the panel previews the cell count that fits; on release the colours
    ''' come back and the grid is rebuilt only if that count differs.
    ''' </summary>
    Private Sub Timer_WindowSize変更時_Tick(sender As Object, e As EventArgs) Handles Timer_WindowSize変更時.Tick
        If 左ボタンが押されている() Then
            Dim newXY = Get縦横数()
            If newXY.X <> 列数 Or newXY.Y <> 行数 Then
                Panel1.Size = New Size(newXY.X * (ボタンSize.Width + ボタン格子幅),
                                       newXY.Y * (ボタンSize.Height + ボタン格子幅))
            End If
        Else
            Timer_WindowSize変更時.Stop()
            Panel1.BackColor = ボタン情報.格子色
            NewSize計算()
        End If
    End Sub

    Private Function 左ボタンが押されている() As Boolean
        Return (MouseButtons And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left
    End Function
    Private Sub NewSize計算()
        Dim newXY = Get縦横数()
        If newXY.X <> 列数 Or newXY.Y <> 行数 Then
            再構成(newXY.X, newXY.Y)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds with the current counts, so the buttons and placement are refreshed without
    ''' changing the grid size.
    ''' </summary>
    Public Sub 再構成()
        再構成(列数, 行数)
    End Sub
    ''' <summary>
    ''' Dxy is rebuilt from the current cells before the buttons go, so every item keeps its column
    ''' and row in the new grid. The counts must be set before WindowSizeSet and 初期処理, which size
    ''' everything from them.
    ''' </summary>
    Private Sub 再構成(xn As Integer, yn As Integer)
        Dxy再構成()
        MenuButtons消去()
        列数 = xn
        行数 = yn
        WindowSizeSet()
        初期処理()
        列数 = xn
        行数 = yn
        Joho_updated = True
    End Sub
    ''' <summary>
    ''' Records each occupied cell's column and row from its index, so a later placement keeps the
    ''' current layout.
    ''' </summary>
    Private Sub Dxy再構成()
        Dxy.Clear()
        For i2 = 0 To FileNames.Length - 1
            Dim b As XY
            b.X = ItoX(i2)
            b.Y = ItoY(i2)
            Dim filename = FileNames(i2)
            If filename <> "" Then
                Dxy.Add(filename, b)
            End If
        Next
    End Sub
    ''' <summary>
    ''' After items move, MinimumSize is worked out again from the cells now in use.
    ''' </summary>
    Private Sub Window最低限size再構成()
        Dxy再構成()
        Joho_最低限size計算()
    End Sub

    ''' <summary>
    ''' Counts whole cells that fit in the client area, rounding down. Example: a width of 520 with
    ''' a 102-pixel pitch gives 5 columns.
    ''' </summary>
    Private Function Get縦横数() As XY
        Dim c = ClientSize
        Dim xn As Integer = Int(c.Width / (ボタンSize.Width + ボタン格子幅))
        Dim yn As Integer = Int(c.Height / (ボタンSize.Height + ボタン格子幅))
        Return New XY(xn, yn)
    End Function
    ''' <summary>
    ''' Watches names only, of files and folders directly in the launcher folder.
    ''' SynchronizingObject makes the event run on the form's thread, so the handler can touch the
    ''' buttons; only Deleted is hooked up.
    ''' </summary>
    Private Sub WatcherStart()
        Watcher = New FileSystemWatcher
        With Watcher
            .Path = ランチャフォルダ
            .NotifyFilter = NotifyFilters.FileName Or NotifyFilters.DirectoryName
            .Filter = ""
            .SynchronizingObject = Me
        End With
        AddHandler Watcher.Deleted, AddressOf Watcher_Deleted
        Watcher.EnableRaisingEvents = True
    End Sub


    Private Sub Watcher_Changed(ByVal sender As Object, ByVal e As FileSystemEventArgs)
    End Sub
    Private Sub Watcher_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs)
    End Sub
    ''' <summary>
    ''' e.Name is relative to the watched folder, so it matches the names in FileNames; a name not
    ''' in the grid gives -1, which SetFileName ignores.
    ''' </summary>
    Private Sub Watcher_Deleted(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        Dim name = e.Name

        Dim i As Integer = GetIxFromName(name)
        SetFileName(i, "")
        Dkey.Remove(name)
        LDirNames.Remove(name)
    End Sub
    Private Sub Watcher_Renamed(ByVal sender As Object, ByVal e As FileSystemEventArgs)
    End Sub
    ''' <summary>
    ''' Puts the cursor on the button's centre, records the cell, the button's home position and the
    ''' press point for Ms_MoveButton, and raises the button so it draws over the others while
    ''' dragged.
    ''' </summary>
    Private Sub MenuBottons_MouseDown(sender As Object, e As MouseEventArgs)
        マウスをボタンの中心に(sender)
        Dim ix As Integer = ButtonNameVal(sender)
        マウスを押さえた所のix = ix
        Drop済 = False
        menuButtons(ix).BringToFront()
        Ms_Location = menuButtons(ix).Location
        Ms_DownPoint = Cursor.Position
        Mx_移動Start()

    End Sub
    Private Sub マウスをボタンの中心に(s As Object)
        Dim bt = DirectCast(s, Button)
        Dim x As Integer = bt.Left + CInt(bt.Width * 0.5)
        Dim y As Integer = bt.Top + CInt(bt.Height * 0.5)
        Dim p As New Point(x, y)
        Cursor.Position = PointToScreen(p)
    End Sub

    ''' <summary>
    ''' With the left button down: leaving the window starts one drag of the file to other programs
    ''' after putting the buttons back; inside the window the button follows the mouse and the
    ''' target cell is previewed.
    ''' </summary>
    Private Sub MenuBottons_MouseMove(sender As Object, e As MouseEventArgs)
        対象枠表示(sender)
        Dim ix As Integer = マウスを押さえた所のix
        ' Guards against a press cell outside the current array.
        If ix < 0 OrElse ix >= FileNames.Length Then Exit Sub
        Dim file As String = FileNames(ix)

        If (MouseButtons And MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left Then
            If IsマウスがWindow範囲内() = False AndAlso Drop済 = False AndAlso file <> "" Then
                Mx_移動end()
                Dim filePath As String = GetFilePath(file)
                FileNameDrop(filePath)
                Drop済 = True
            Else
                If file <> "" Then
                    Ms_MoveButton()
                    Ms_該当欄の交換()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' For function items of kinds K, W and E and their link forms, hovering calls SetWindow枠 with
    ''' ランチャ_hWnd.
    ''' </summary>
    Private Sub 対象枠表示(sender As Object)
        Dim ix As Integer = ButtonNameVal(sender)
        Dim file As String = FileNames(ix)
        If Path.GetExtension(file) = ".utf8" Then
            Dim c As New C_機能file名解釈(file)
            Select Case c.機能記号
                Case "K", "W", "E", "_K", "_W", "_E"
                    SetWindow枠(ランチャ_hWnd)
            End Select

        End If
    End Sub


    Private Sub Mx_移動Start()
        Ms_該当ix = -1
    End Sub

    ''' <summary>
    ''' Empty cell whose button is currently shown in the dragged item's home as a preview, -1 when
    ''' there is none.
    ''' </summary>
    Dim Ms_該当ix As Integer = -1
    Dim Ms_Location As Point
    Dim Ms_DownPoint As Point
    ''' <summary>
    ''' Only empty cells, or the press cell itself, count as targets. Example: dragging from cell 3
    ''' over empty cell 8 moves button 8 to cell 3's place; moving on to empty 9 puts 8 back and
    ''' moves 9 instead.
    ''' </summary>
    Private Sub Ms_該当欄の交換()
        Dim ix As Integer = マウス位置からix()
        If ix < 0 Then Exit Sub
        If ix = マウスを押さえた所のix Then
            If Ms_該当ix = -1 Then Exit Sub
        Else
            If FileNames(ix) <> "" Then Exit Sub
        End If
        If ix = Ms_該当ix Then Exit Sub
        If Ms_該当ix >= 0 Then Ms_Button位置set(Ms_該当ix)
        Ms_Button位置set(ix, マウスを押さえた所のix)

        Ms_該当ix = ix


    End Sub
    ''' <summary>
    ''' Puts the previewed button and the dragged button back in their own cells; the actual move is
    ''' decided in MouseUp.
    ''' </summary>
    Private Sub Mx_移動end()
        If Ms_該当ix >= 0 Then
            Ms_Button位置set(Ms_該当ix)
        End If
        Ms_Button位置set(マウスを押さえた所のix)
    End Sub
    ''' <summary>
    ''' Adds the cursor's travel since the press to the button's home, so the button keeps the
    ''' offset at which it was grabbed.
    ''' </summary>
    Private Sub Ms_MoveButton()
        Dim mspoint = Cursor.Position
        Dim x As Integer = Ms_Location.X + mspoint.X - Ms_DownPoint.X
        Dim y As Integer = Ms_Location.Y + mspoint.Y - Ms_DownPoint.Y
        menuButtons(マウスを押さえた所のix).Location = New Point(x, y)
    End Sub
    Private Sub Ms_Button位置set(i As Integer)
        menuButtons(i).Location = GetボタンLocation(i)
    End Sub
    Private Sub Ms_Button位置set(i対象 As Integer, i指定位置 As Integer)
        menuButtons(i対象).Location = GetボタンLocation(i指定位置)
    End Sub
    ''' <summary>
    ''' A left release over the button's own cell runs it, or edits it with Ctrl, but only if no
    ''' target was previewed; a release over an empty cell moves the item there. Other buttons run
    ''' the items keyed ㊥, ① or ②.
    ''' </summary>
    Private Sub MenuBottons_MouseUp(sender As Object, e As MouseEventArgs)
        Dim ix As Integer = ButtonNameVal(sender)
        menuButtons(ix).Visible = False
        Mx_移動end()
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            If IsマウスがButton範囲内(ix) Then
                menuButtons(ix).Visible = True
                If Ms_該当ix = -1 Then
                    If コントロールキーが押されている() Then
                        編集()
                    Else
                        実行(ix)
                    End If
                End If
            Else
                Dim ix2 = マウス位置からix()
                If ix2 >= 0 Then
                    If FileNames(ix2) = "" Then
                        Joho_moveix(ix, ix2)
                    End If
                End If
            End If
        Else
            Select Case e.Button
                Case MouseButtons.Middle : マウスボタン定義あれば("㊥")
                Case MouseButtons.XButton1 : マウスボタン定義あれば("①")
                Case MouseButtons.XButton2 : マウスボタン定義あれば("②")
            End Select
        End If
        menuButtons(ix).Visible = True
    End Sub
    ''' <summary>
    ''' An item with the given key takes priority; without one, ① goes back in the history and ②
    ''' closes the window. Returns True only when an item was run.
    ''' </summary>
    Private Function マウスボタン定義あれば(bnam As String) As Boolean
        Dim ix = Joho_GetIxFromKey(bnam)
        If ix >= 0 Then
            実行(ix)
            Return True
        Else
            Select Case bnam
                Case "①" : フォルダ履歴を戻る()
                Case "②" : Close()
            End Select
        End If
        Return False
    End Function
    ''' <summary>
    ''' Cell under the centre of the moving button, from its current location divided by the cell
    ''' pitch.
    ''' </summary>
    Private Function 移動中のbuttonの中心点含むibuttonのix(ix As Integer) As Integer
        Dim bt = menuButtons(ix)
        Dim x As Integer = bt.Left + CInt(bt.Width * 0.5)
        Dim y As Integer = bt.Top + CInt(bt.Height * 0.5)
        x = Int(x / (ボタンSize.Width + ボタン格子幅))
        y = Int(y / (ボタンSize.Height + ボタン格子幅))
        Return XYtoI(x, y)
    End Function
    ''' <summary>
    ''' Negative client coordinates floor below zero. Left of the first column, or past the last
    ''' slot, gives -1.
    ''' </summary>
    Private Function マウス位置からix() As Integer
        Dim mpos As Point = Cursor.Position
        mpos = PointToClient(mpos)
        Dim x As Integer = Int(mpos.X / (ボタンSize.Width + ボタン格子幅))
        Dim y As Integer = Int(mpos.Y / (ボタンSize.Height + ボタン格子幅))
        Dim ix = XYtoI(x, y)
        If ix < 0 OrElse x < 0 Then ix = -1
        If ix > IxMax Then ix = -1
        Return ix
    End Function
    ''' <summary>
    ''' Compares the cursor with the whole window, title bar and border included, in screen
    ''' coordinates.
    ''' </summary>
    Private Function IsマウスがWindow範囲内() As Boolean
        Dim mpos As Point = Cursor.Position
        Dim rec As New Rectangle
        rec.Location = Location
        rec.Size = Size
        Return rec.Contains(mpos)
    End Function
    ''' <summary>
    ''' Tests the cursor against the cell's home rectangle, not against where the button was
    ''' dragged.
    ''' </summary>
    Private Function IsマウスがButton範囲内(ix As Integer) As Boolean
        Dim mpos As Point = Cursor.Position
        mpos = PointToClient(mpos)
        Dim rec As New Rectangle
        rec.Location = GetボタンLocation(ix)
        rec.Size = ボタンSize
        Return rec.Contains(mpos)
    End Function
    ''' <summary>
    ''' Compares a location relative to a button with the size of button 0; every button has the
    ''' same size.
    ''' </summary>
    Private Function IsButton枠内(e As MouseEventArgs) As Boolean
        Dim rec As New Rectangle
        rec.Location = New Point(0, 0)
        rec.Size = menuButtons(0).Size
        Return rec.Contains(e.Location)
    End Function
    ''' <summary>
    ''' Hovering activates the window and selects the button, so keys and menu commands then act on
    ''' this cell.
    ''' </summary>
    Private Sub MenuBottons_MouseHover(sender As Object, e As EventArgs)
        Activate()
        Dim ix As Integer = ButtonNameVal(sender)
        If ix >= 0 And ix <= IxMax Then
            menuButtons(ix).Select()
            選択ix = ix
        Else
            選択ix = -1
        End If
    End Sub
    Private Sub MenuBottons_Enter(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' Empties the old cell before filling the new one and then raises the minimum window size to
    ''' cover the new cell.
    ''' </summary>
    Private Sub Joho_moveix(古ix As Integer, 新ix As Integer)
        If 古ix < 0 Then Exit Sub
        Dim filename = FileNames(古ix)
        SetFileName(古ix, "")
        SetFileName(新ix, filename)
        Window最低限size再構成()
    End Sub
    ''' <summary>
    ''' Reads back the cell number stored in the button's Name by ボタン生成.
    ''' </summary>
    Private Function ButtonNameVal(s As Object) As Integer
        Dim b = DirectCast(s, Button)
        Return Val(b.Name)
    End Function
    Private Sub Formランチャ_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    ''' <summary>
    ''' A letter without an item keyed to it does nothing.
    ''' </summary>
    Private Sub キーによる実行(c As String)
        Dim ix As Integer = Joho_GetIxFromKey(c)
        If ix < 0 Then
            Exit Sub
        End If
        実行(ix)
    End Sub
    Private Sub ボタン位置にマウス移動(ix As Integer)
        Dim bt = menuButtons(ix)
        Module1.マウスカーソル位置指定(bt)

    End Sub

    Private Sub 実行する()
        実行(選択ix)
    End Sub
    ''' <summary>
    ''' KeyData includes modifiers, so Ctrl+R matches "R Or Control" while a plain R falls to the
    ''' KeyCode checks and does nothing here; plain letters are run from KeyPress.
    ''' </summary>
    Private Sub Formランチャ_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

        Select Case e.KeyData
            Case Keys.F2, Keys.R Or Keys.Control
                名前変更()
            Case Keys.Delete, Keys.D Or Keys.Control
                削除()
            Case Keys.C Or Keys.Control
                クリップFileコピー()
            Case Keys.X Or Keys.Control
                クリップFile切り取り()
            Case Keys.V Or Keys.Control
                クリップFile貼り付け()
            Case Keys.Z Or Keys.Control
                フォルダ履歴を戻る()
            Case Else
                Select Case e.KeyCode
                    Case Keys.Menu
                        ContextMenuShow()
                        e.Handled = True
                    Case Keys.Enter
                        実行する()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Letters are upper-cased, so a and A reach the same item. With Ctrl held the key character is
    ''' a control code below "A", so shortcuts such as Ctrl+C never trigger a hotkey.
    ''' </summary>
    Private Sub Formランチャ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim c As String = e.KeyChar.ToString.ToUpper
        Select Case True

            Case c >= "A" AndAlso c <= "Z"
                キーによる実行(c)
            Case c = " "
                Close()
            Case c = vbTab
                親フォルダへ()
        End Select
    End Sub
    Private Sub ContextMenuShow()
        ContextMenuStrip1.Show(Cursor.Position)
    End Sub
    ''' <summary>
    ''' A folder item opens in a new launcher window, and this one closes unless Ctrl is held. Other
    ''' items run, and the window closes unless Ctrl is held or 実行後閉じない is on.
    ''' </summary>
    Private Sub 実行(ix As Integer)

        If ix < 0 Then Exit Sub
        Dim file As String = GetFilename(ix)
        If file = "" Then Exit Sub
        Dim fpath As String = GetFilePath(file)
        If IsDir(file) Then
            ランチャフォルダを開く_履歴(fpath)
            If コントロールキーが押されている() Then Exit Sub
            対象枠消去命令 = False
        Else
            Select Case Path.GetExtension(fpath).ToLower
                Case ".utf8" : Utf8File実行処理(fpath)
                Case Else : ProcessStart(fpath)
            End Select
            If コントロールキーが押されている() Then Exit Sub
            If 実行後閉じない Then Exit Sub
        End If
        If 対象枠消去命令 Then Form1.Visible = False
        Close()

    End Sub

    ''' <summary>
    ''' The kind from the file name decides what the text means: L names a launcher folder to open,
    ''' M and _M give a menu name, W falls back to the item's name when the text is empty, and kinds
    ''' Isリンク機能 accepts are run as kind F on the path Get正式パス gives.
    ''' </summary>
    Private Sub Utf8File実行処理(path As String)
        Dim cf As New C_機能file名解釈(path)
        Dim kino As String = cf.機能記号
        Dim s = TextReadUtf8(path)
        Select Case kino
            Case "L"
                Dim ランチャフォルダ = Moduleランチャ.GetLauncherFolderPath(s)
                ランチャフォルダを開く_履歴(ランチャフォルダ)
                Exit Sub
            Case "M"
                s = Module_Menu処理.Getメニュー指示名(path)
            Case "_M"
                s = Module_Menu処理.Getメニュー指示名(s)
            Case "W"
                If s = "" Then s = cf.名前
            Case Else
                If Isリンク機能(kino) Then
                    kino = "F"
                    s = Get正式パス(s)
                End If
        End Select
        機能指定実行(kino, s, ランチャ_hWnd, cf.名前)
    End Sub


    ''' <summary>
    ''' The current folder goes onto the history before the new window opens, so the new window can
    ''' go back to it.
    ''' </summary>
    Public Sub ランチャフォルダを開く_履歴(path As String)
        ランチャフォルダ履歴.Add(ランチャフォルダ)
        ランチャフォルダを開く(path)
    End Sub
    ''' <summary>
    ''' The new window opens offset from this one by the title and border size, owned by Form1, with
    ''' its own copy of the history; a path that does not exist opens nothing.
    ''' </summary>
    Private Sub ランチャフォルダを開く(path As String)
        If Directory.Exists(path) = False Then Exit Sub
        マウスカーソル位置指定(Me)
        Dim f As New Formランチャ
        With f
            .Location = Location + タイトル等の差分サイズ
            Formを画面内に収める(f)
            .Owner = Form1
            .ランチャフォルダ = path
            .ランチャフォルダ履歴 = New List(Of String)(ランチャフォルダ履歴)
            .Show()
        End With
    End Sub
    Public Sub When子close()
        Activate()
    End Sub
    ''' <summary>
    ''' Removes the last history entry and opens that folder, so the new window gets the shortened
    ''' history, then closes this one; with no history nothing happens.
    ''' </summary>
    Private Sub フォルダ履歴を戻る()
        If ランチャフォルダ履歴.Count = 0 Then Exit Sub
        Dim ix = ランチャフォルダ履歴.Count - 1
        Dim path = ランチャフォルダ履歴(ix)
        ランチャフォルダ履歴.RemoveAt(ix)
        ランチャフォルダを開く(path)
        Close()
    End Sub
    ''' <summary>
    ''' Going up stops at SettingsFolder_Launcher, the top of the launcher tree.
    ''' </summary>
    Private Sub 親フォルダへ()
        If ランチャフォルダ = "" Then Exit Sub
        If ランチャフォルダ = SettingsFolder_Launcher Then Exit Sub
        Dim parentPath = Path.GetDirectoryName(ランチャフォルダ)
        ランチャフォルダを開く_履歴(parentPath)
        Close()
    End Sub

    ''' <summary>
    ''' Opens the selected folder without recording history and without closing this window.
    ''' </summary>
    Private Sub 別ウィンドウで開く()
        Dim file As String = GetFilename(選択ix)
        If file = "" Then Exit Sub
        If IsDir(file) Then
            Dim path = GetFilePath(file)
            ランチャフォルダを開く(path)
        End If
    End Sub

    ''' <summary>
    ''' Function files keep their double extension out of the edit box. Example: "memo.W.utf8" is
    ''' shown as "memo", with ".W.utf8" in the dialog title.
    ''' </summary>
    Private Sub 名前変更()
        Dim f1 As String = GetFilename(選択ix)
        If f1 = "" Then Exit Sub

        Dim nam As String = Path.GetFileNameWithoutExtension(f1)
        Dim ext As String = Path.GetExtension(f1)
        If ext.ToLower = ".utf8" Then
            ext = Path.GetExtension(nam) & ext
            nam = Path.GetFileNameWithoutExtension(nam)
        End If
        Dim f As New Form_名前入力2
        Dim a1 As String = Dkey_Get(f1)

        Dim f2 As String = ""
        Dim a2 As String = ""
        With f
            .Text = "名前変更 " & ext
            .TextBox名前.Text = nam
            .ComboBox_キー.Text = a1

            If .ShowDialog() = DialogResult.OK Then
                f2 = f.名前 & ext
                a2 = f.ComboBox_キー.Text
            End If
            .Dispose()
        End With
        ' A cancelled dialog leaves f2 empty and nothing changes. With the name unchanged, only
        ' the key is updated.
        If f2 = "" Then Exit Sub
        If f1 <> f2 Then
            ' A name already in the grid, compared with case, is refused before anything on disk
            ' changes.
            If Array.IndexOf(Of String)(FileNames, f2) >= 0 Then
                BeepMsg(f2, "既存名")
                Exit Sub
            End If
            If File_Rename(f1, f2) = False Then Exit Sub
            RenameIconFile(f1, f2)
        End If
        Joho_rename(f1, f2, a2)
    End Sub

    ''' <summary>
    ''' Renames a file or a folder in the launcher folder; an existing target gives False without a
    ''' message, and a source that exists as neither gives True without doing anything.
    ''' </summary>
    Private Function File_Rename(oldFileName As String, newFileName As String) As Boolean
        Dim oldPath = GetFilePath(oldFileName)
        Dim newPath = GetFilePath(newFileName)
        Try
            If IO.File.Exists(oldPath) Then
                If IO.File.Exists(newPath) Then Return False
                My.Computer.FileSystem.MoveFile(oldPath, newPath, False)
            ElseIf IO.Directory.Exists(oldPath) Then
                If IO.Directory.Exists(newPath) Then Return False
                My.Computer.FileSystem.MoveDirectory(oldPath, newPath, False)
            End If
        Catch ex As Exception
            BeepMsg(ex.Message, "")
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' The icon moves with the item; failures are ignored, so the item is renamed even if its icon
    ''' is not.
    ''' </summary>
    Private Sub RenameIconFile(fileName As String, newFileName As String)
        Dim iconfile = GetIconFilePath(fileName)
        Dim newIconfile = GetIconFilePath(newFileName)
        If File.Exists(iconfile) Then

            Try
                My.Computer.FileSystem.MoveFile(iconfile, newIconfile, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Function GetIconFilePath(fileName As String) As String
        Return GetFilePath(GetIconFileName(fileName))
    End Function
    ''' <summary>
    ''' The icon name drops only the last extension. Example: "a.txt" and "a.exe" both use "!a.png",
    ''' and "memo.W.utf8" uses "!memo.W.png".
    ''' </summary>
    Private Function GetIconFileName(fileName As String) As String
        Return "!" & Path.GetFileNameWithoutExtension(fileName) & ".png"
    End Function


    Private Function GetPngFile(file As String) As String
        Dim path As String = GetIconFilePath(file)
        If IO.File.Exists(path) Then Return path
        Return ""
    End Function

    ''' <summary>
    ''' Fits the dropped picture into a transparent square of iconSize, keeping its aspect ratio and
    ''' centred, and saves it as PNG. Example: 300 by 150 into 32 gives 32 by 16 at y = 8. A file
    ''' that cannot be opened throws out to the caller; a failed save returns False.
    ''' </summary>
    Public Function PngIconCopy(DropedPath As String,
                                makeFilePath As String,
                                iconSize As Integer) As Boolean

        Dim oldBmp = New Bitmap(DropedPath)
        Dim w As Integer
        Dim h As Integer
        Dim x As Integer
        Dim y As Integer
        With oldBmp
            Dim bmpWidth1 = .Width
            Dim bmpHeight1 = .Height
            If bmpWidth1 > bmpHeight1 Then
                w = iconSize
                Dim ua = bmpHeight1 / bmpWidth1
                h = iconSize * ua
                x = 0
                y = (iconSize - h) * 0.5
            Else
                h = iconSize
                Dim ua = bmpWidth1 / bmpHeight1
                w = iconSize * ua
                y = 0
                x = (iconSize - w) * 0.5
            End If
        End With
        Dim newBmp As New Bitmap(iconSize, iconSize)
        Dim g As Graphics = Graphics.FromImage(newBmp)
        g.Clear(Color.Transparent)
        g.InterpolationMode = InterpolationMode.High
        g.DrawImage(oldBmp, x, y, w, h) ' 引数(Bitmap,X座標,Y座標,幅,高さ)
        g.Dispose()
        Try
            Dim format As ImageFormat = ImageFormat.Png
            newBmp.Save(makeFilePath, format)
        Catch ex As Exception
            newBmp.Dispose()
            oldBmp.Dispose()
            Return False
        End Try
        newBmp.Dispose()
        oldBmp.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Sends the selected item's icon to the recycle bin and redraws the button with its usual
    ''' image.
    ''' </summary>
    Private Sub IconPngFile削除()
        Dim f = GetFilename(選択ix)
        Dim path As String = GetPngFile(f)
        If path <> "" Then
            My.Computer.FileSystem.DeleteFile(path, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.ThrowException)
            SetMenuButton(選択ix)
        End If
    End Sub

    ''' <summary>
    ''' Brings the source item's "!name.png" icon along into the launcher folder. Nothing happens
    ''' when the source already lies in this folder, and errors such as an existing icon are
    ''' ignored.
    ''' </summary>
    Private Sub CopyIconFile(ByVal 元path As String, 先path As String, moveMode As Boolean)
        Try
            Dim iconPath As String = GetIconFilePath(先path)
            Dim 元フォルダ As String = Path.GetDirectoryName(元path)
            If 元フォルダ = ランチャフォルダ Then Exit Sub
            Dim iconFrom As String = 元フォルダ + "\" + GetIconFileName(元path)
            If File.Exists(iconFrom) = False Then Exit Sub
            If moveMode Then
                IO.File.Move(iconFrom, iconPath)
            Else
                IO.File.Copy(iconFrom, iconPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates the folder on disk first and registers it in the grid only when that worked.
    ''' </summary>
    Private Sub フォルダ作成()
        Dim key As String = ""
        Dim dn As String = ""
        Dim form As New Form_名前入力2
        With form
            .Text = "新規フォルダ名"
            If .ShowDialog() = DialogResult.OK Then
                dn = .名前
                key = .ComboBox_キー.Text
            End If
            .Dispose()
        End With
        If dn = "" Then Exit Sub
        Try
            IO.Directory.CreateDirectory(GetFilePath(dn))
        Catch ex As Exception
            BeepMsg(ex.Message, "フォルダ作成エラー")
            Exit Sub
        End Try
        Joho_add(dn, key, True)

    End Sub

    ''' <summary>
    ''' Folders need confirmation and files do not; both go to the recycle bin. The cell is cleared
    ''' by Watcher_Deleted when the removal is reported, not here.
    ''' </summary>
    Private Sub 削除()

        Dim file As String = GetFilename(選択ix)
        If file = "" Then Exit Sub
        Dim path As String = GetFilePath(file)
        Try
            If IsDir(file) Then
                SystemSounds.Asterisk.Play()
                If MsgBoxOkCancel("ランチャフォルダの 「" + file + "」 を削除しますか",
                                   "フォルダ削除") = System.Windows.Forms.DialogResult.OK Then
                    IconPngFile削除()
                    My.Computer.FileSystem.DeleteDirectory(path,
                                                           FileIO.UIOption.OnlyErrorDialogs,
                                                           FileIO.RecycleOption.SendToRecycleBin,
                                                           FileIO.UICancelOption.DoNothing)

                End If
            Else
                IconPngFile削除()
                My.Computer.FileSystem.DeleteFile(path,
                                                  FileIO.UIOption.OnlyErrorDialogs,
                                                  FileIO.RecycleOption.SendToRecycleBin,
                                                  FileIO.UICancelOption.ThrowException)
            End If
        Catch ex As Exception
            BeepMsg(ex.Message, "DeleteErr")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Puts the item on the clipboard as a file list, the form Explorer pastes from.
    ''' </summary>
    Private Sub クリップFileコピー()
        Dim path = Get選択_path()
        If path = "" Then Exit Sub
        Dim files = New Collections.Specialized.StringCollection From {path}
        Clipboard.SetFileDropList(files)
    End Sub
    ''' <summary>
    ''' Marks the clipboard data as a cut by adding a "Preferred DropEffect" value of Move.
    ''' </summary>
    Private Sub クリップFile切り取り()
        Dim path = Get選択_path()
        If path = "" Then Exit Sub
        Dim doobj As New DataObject
        ' A StringCollection, which Mono's GetFileDropList reads back and Windows stores as a file list.
        doobj.SetFileDropList(New Collections.Specialized.StringCollection From {path})
        ' Move is 2, so the four bytes are 2, 0, 0, 0; DropEffectIsMove reads back the first byte.
        Dim bt() As Byte = {DragDropEffects.Move, 0, 0, 0}
        Dim ms = New MemoryStream(bt)
        doobj.SetData("Preferred DropEffect", ms)
        Clipboard.SetDataObject(doobj)
    End Sub
    ''' <summary>
    ''' Each file on the clipboard is copied, or moved after a cut, into the launcher folder.
    ''' </summary>
    Private Sub クリップFile貼り付け()
        If Clipboard.ContainsFileDropList() Then
            Dim files As Collections.Specialized.StringCollection = Clipboard.GetFileDropList()
            Dim 移動する = DropEffectIsMove()
            For Each filePath In files
                CopyFileIntoDirectory(filePath, ランチャフォルダ, 移動する)
            Next
        End If
    End Sub
    ''' <summary>
    ''' An empty selected cell gives the launcher folder's own path, not "".
    ''' </summary>
    Private Function Get選択_path() As String
        If 選択ix < 0 Then Return ""
        Dim file As String = GetFilename(選択ix)
        Return Path.Combine(ランチャフォルダ, file)
    End Function
    ''' <summary>
    ''' True only when the clipboard's "Preferred DropEffect" value begins with the Move byte.
    ''' </summary>
    Public Function DropEffectIsMove() As Boolean
        Dim Effect As DragDropEffects = DragDropEffects.None
        Dim doobj As IDataObject = Clipboard.GetDataObject
        If doobj Is Nothing = False Then
            Dim ms As MemoryStream = doobj.GetData("Preferred DropEffect")
            If ms Is Nothing = False Then
                Effect = CType(ms.ReadByte, DragDropEffects)
                If Effect = DragDropEffects.Move Then Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' The target gets a free name from 重複回避fileName before copying or moving, and the item is then
    ''' placed in the grid with no key. Any failure is ignored.
    ''' </summary>
    Public Sub CopyFileIntoDirectory(ByVal sourcePath As String, ByVal destDir As String, move指示 As Boolean)
        Dim fileName As String = Path.GetFileName(sourcePath)
        Dim destPath = Path.Combine(destDir, fileName)
        Try
            Dim isdir = False
            If File.Exists(sourcePath) Then
                isdir = False
            ElseIf Directory.Exists(sourcePath) Then
                isdir = True
            Else
                Exit Sub
            End If
            destPath = 重複回避fileName(destPath, isdir)
            fileName = Path.GetFileName(destPath)
            If move指示 Then
                If sourcePath <> destPath Then

                    If isdir Then
                        IO.Directory.Move(sourcePath, destPath)
                    Else
                        IO.File.Move(sourcePath, destPath)
                    End If
                    CopyIconFile(sourcePath, destPath, True)
                    Joho_add(fileName, "", isdir)
                Else
                    Joho_move(fileName, 選択ix)
                End If
            Else
                If isdir Then
                    My.Computer.FileSystem.CopyDirectory(sourcePath, destPath)
                Else
                    IO.File.Copy(sourcePath, destPath)
                End If
                CopyIconFile(sourcePath, destPath, False)
                Joho_add(fileName, "", isdir)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A name already taken gets a "(n)" suffix, up to 100, or "" when all are taken. Example:
    ''' "a.txt" becomes "a(1).txt" and "a(3).txt" becomes "a(4).txt"; only a single digit is
    ''' recognised, so "a(12)" becomes "a(12)(1)".
    ''' </summary>
    Private Function 重複回避fileName(path As String, isdir As Boolean) As String
        If IO_Exist(path, isdir) = False Then Return path
        Dim f As String = IO.Path.GetDirectoryName(path)
        Dim a = New PathGet(path)
        Dim nam As String = a.S主名
        Dim nlen As Integer = Len(nam)

        Dim dn As Integer = 0

        If B_Right(nam, 1) = ")" Then
            If Mid(nam, nlen - 2, 1) = "(" Then
                Dim c1 = Mid(nam, nlen - 1, 1)
                If IsNumeric(c1) Then
                    dn = Val(c1)
                    nam = B_Left(nam, nlen - 3)
                End If
            End If
        End If
        For i1 = dn + 1 To 100
            Dim path2 = f & "\" & nam & "(" & i1 & ")" & a.K拡張子
            If IO_Exist(path2, isdir) = False Then Return path2
        Next
        Return ""
    End Function

    Private Function IO_Exist(path As String, isdir As Boolean) As Boolean
        If isdir Then
            Return Directory.Exists(path)
        Else
            Return File.Exists(path)
        End If
    End Function
    ''' <summary>
    ''' Starts a drag of the file to other programs; DoDragDrop returns only when the drop ends.
    ''' </summary>
    Private Sub FileNameDrop(filePath As String)
        Dim s1(0) As String
        s1(0) = filePath
        Dim data As New System.Windows.Forms.DataObject(System.Windows.Forms.DataFormats.FileDrop, s1)
        DoDragDrop(data, System.Windows.Forms.DragDropEffects.All)
    End Sub

    ''' <summary>
    ''' An empty cell takes drops by the general rules; an occupied cell takes images with Copy (to
    ''' make its icon) and folder cells take drops into the folder, except when the folder is the
    ''' selected cell; other items refuse.
    ''' </summary>
    Private Sub MenuBottons_DragEnter(sender As Object, e As DragEventArgs)
        Dim ix As Integer = ButtonNameVal(sender)
        Dim filename = GetFilename(ix)
        If filename = "" Then
            DragEnterSub(sender, e)
        Else
            Dim DropedPath = DragDropGetPath(e)
            If Is画像拡張子(DropedPath) Then
                e.Effect = DragDropEffects.Copy
            ElseIf IsDir(filename) Then
                If 選択ix = ix Then
                    e.Effect = DragDropEffects.None
                Else
                    DragEnterSub(sender, e)
                End If
            Else
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub
    ''' <summary>
    ''' A file from this folder is moved, which only rearranges the grid; from elsewhere, Ctrl
    ''' copies, Shift moves, .lnk, .url and .utf8 files are copied and anything else gets a
    ''' shortcut. Dragged URLs are linked.
    ''' </summary>
    Public Sub DragEnterSub(sender As Object, e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim DropedPath As String = DragDropGetPath(e)
            If DropedPath = "" Then
                e.Effect = DragDropEffects.None
            ElseIf Path.GetDirectoryName(DropedPath) = ランチャフォルダ Then
                e.Effect = DragDropEffects.Move
            Else
                If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                    e.Effect = DragDropEffects.Copy
                ElseIf (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
                    e.Effect = DragDropEffects.Move
                Else
                    Select Case Path.GetExtension(DropedPath).ToLower
                        Case ".lnk", ".url", ".utf8"
                            e.Effect = DragDropEffects.Copy
                        Case Else
                            e.Effect = DragDropEffects.Link
                    End Select
                End If
            End If
        ElseIf e.Data.GetDataPresent("UniformResourceLocator") Then
            e.Effect = DragDropEffects.Link
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The order of the checks decides what a drop does: rearrange, icon change, or a new file in
    ''' the cell or in the folder item under the mouse.
    ''' </summary>
    Private Sub MenuBottons_DragDrop(sender As Object, e As DragEventArgs)
        Dropされた = True
        Dim ix As Integer = ButtonNameVal(sender)
        Dim ドロップ先file = GetFilename(ix)
        Dim DropedPath As String
        Dim newfile As String
        Try
            DropedPath = DragDropGetPath(e)
            newfile = Path.GetFileName(DropedPath)
        Catch ex As Exception
            BeepMsg(ex.Message, "")
            Exit Sub
        End Try

        ' Over a folder item the drop goes into that folder, and the cell keeps the folder.
        Dim フォルダへ As Boolean = IsDir(ドロップ先file)
        ' An item of this folder dropped on a non-folder cell just changes cells; nothing on disk
        ' changes.
        If Path.GetDirectoryName(DropedPath) = ランチャフォルダ AndAlso Not フォルダへ Then
            Joho_move(newfile, ix)
            Exit Sub
        End If
        ' A picture dropped with Copy onto an occupied cell becomes that item's icon.
        If Is画像拡張子(DropedPath) Then
            If ドロップ先file <> "" Then
                If e.Effect = DragDropEffects.Copy Then
                    PngIconCopy(DropedPath, GetIconFilePath(ドロップ先file), ボタンiconSize)
                    SetMenuButton(ix)
                    Exit Sub
                End If
            End If
        End If
        ' When dropping into a folder item the new name is relative to the launcher folder and the
        ' cell is not changed.
        If フォルダへ Then newfile = Path.Combine(ドロップ先file, newfile)
        If e.Data.GetDataPresent("UniformResourceLocator") Then
            newfile = DragDropSubURL(If(フォルダへ, GetFilePath(ドロップ先file), ランチャフォルダ), e)
        Else
            newfile = DragDropSub(DropedPath, newfile, e.Effect)
            ' A picture added as an item also gets a copy of itself as its own icon.
            If Is画像拡張子(DropedPath) Then PngIconCopy(DropedPath, GetIconFilePath(newfile), ボタンiconSize)
        End If
        If newfile = "" OrElse フォルダへ Then Exit Sub
        SetFileName(ix, newfile)

    End Sub

    Private Dropされた As Boolean = False

    ''' <summary>
    ''' Returns the name actually created, or "" when there is no path, the effect is None, the
    ''' source is the target itself, or the copy fails. A link becomes a ".lnk" shortcut named after
    ''' the source.
    ''' </summary>
    Private Function DragDropSub(DropedPath As String, newfile As String, effect As DragDropEffects) As String
        If DropedPath = "" Then Return ""
        If effect = DragDropEffects.None Then Return ""
        Dim path As String = GetFilePath(newfile)
        If DropedPath = path Then Return ""

        Try
            Dim isdir As Boolean
            Dim atrib As FileAttributes = File.GetAttributes(DropedPath)
            isdir = (atrib And FileAttributes.Directory) = FileAttributes.Directory
            If effect = DragDropEffects.Link Then
                newfile = IO.Path.GetFileNameWithoutExtension(newfile) + ".lnk"
                path = GetFilePath(newfile)
            End If
            path = 重複回避fileName(path, isdir)
            newfile = IO.Path.GetFileName(path)
            Select Case effect
                Case DragDropEffects.Copy
                    If isdir Then
                        My.Computer.FileSystem.CopyDirectory(DropedPath, path)
                    Else
                        My.Computer.FileSystem.CopyFile(DropedPath, path)
                    End If
                Case DragDropEffects.Move
                    If isdir Then
                        My.Computer.FileSystem.MoveDirectory(DropedPath, path)
                    Else
                        IO.File.Move(DropedPath, path)
                    End If
                Case DragDropEffects.Link
                    Makeショートカットファイル(path, DropedPath, "", "")
            End Select
        Catch ex As Exception
            BeepMsg(ex.Message & vbCrLf & DropedPath & vbCrLf & path, "DragDropSub Err")
            Return ""
        End Try
        Return newfile
    End Function

    ''' <summary>
    ''' Text holding a backslash is read as "address\name"; otherwise the name comes from the
    ''' FileGroupDescriptor bytes. A favicon is then fetched and a ".url" shortcut is made in the
    ''' given folder.
    ''' </summary>
    Public Function DragDropSubURL(作成フォルダ As String, e As System.Windows.Forms.DragEventArgs) As String
        Dim nam As String
        Try
            Dim UrlAddress As String = e.Data.GetData(DataFormats.Text).ToString()
            Dim sitename As String = Nothing
            If UrlAddress.IndexOf("\"c) > -1 Then
                Dim Strs() As String = UrlAddress.Split("\"c)
                UrlAddress = Strs(0)
                sitename = Strs(1)
            Else
                Dim ms As MemoryStream = CType(e.Data.GetData("FileGroupDescriptor"), MemoryStream)
                ' ファイル一覧名の先頭位置に移動
                ms.Seek(76, SeekOrigin.Begin)

                Dim i As Integer = 0
                ' Counts bytes up to the first zero byte, which ends the name.
                While ms.ReadByte > 0
                    i += 1
                End While

                ' ファイル一覧名までの位置に移動
                ms.Seek(76, SeekOrigin.Begin)

                ' ファイル一覧名を取得するためのbyteを取得
                Dim bytes(i - 1) As Byte
                ms.Read(bytes, 0, i)

                '終了
                ms.Close()

                ' bytesをstringに変換
                sitename = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(bytes)
                ' The ".url" is removed so it is not doubled when the shortcut name is built.
                If sitename.ToLower.EndsWith(".url") Then
                    sitename = sitename.Substring(0, sitename.Length - 4)
                End If
            End If

            ' The icon is saved next to the launcher's own items, even when the shortcut goes into
            ' a subfolder.
            MakeFavicon画像(UrlAddress, sitename + ".url")

            Dim newFile As String = Path.Combine(作成フォルダ, sitename + ".url")
            URLショートカットの作成(newFile, UrlAddress)
            nam = Path.GetFileName(newFile)
        Catch ex As Exception
            BeepMsg(ex.Message, "DragDropSubURL")
            Return ""
        End Try
        Return (nam)
    End Function

    ''' <summary>
    ''' Returns the first dropped file, otherwise the dropped text, otherwise "".
    ''' </summary>
    Private Function DragDropGetPath(e As DragEventArgs) As String
        Try
            If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
                Dim files() As String = CType(e.Data.GetData("FileDrop", False), String())
                If files.Length > 0 Then Return files(0)
            End If
            If e.Data.GetDataPresent(DataFormats.Text, True) Then
                Return CStr(e.Data.GetData(DataFormats.Text, False))
            End If

        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Only DNS host names are tried; the icon is fetched over http from the host's root and saved
    ''' as the item's PNG icon. Any failure returns False without a message.
    ''' </summary>
    Private Function MakeFavicon画像(urlAddress As String, filename As String) As Boolean

        Try
            '--- Uri オブジェクトを生成
            Dim uri As New System.Uri(urlAddress)
            If uri.HostNameType = System.UriHostNameType.Dns Then
                ' favicon は http://<ドメイン名>/favicon.ico とする
                Dim faviconAddress As String = "http://" + uri.Host + "/favicon.ico"
                '--- WebRequest オブジェクトの生成
                Dim wreq As System.Net.WebRequest _
                = System.Net.WebRequest.Create(faviconAddress)

                '--- favicon の取得
                ' レスポンスの取得（ダウンロード）
                Using resp As System.Net.HttpWebResponse =
                    wreq.GetResponse()
                    ' BODY データを読み取るために Stream を返す
                    Dim stream As System.IO.Stream = resp.GetResponseStream()
                    ' stream からイメージの生成
                    Using image As System.Drawing.Image = System.Drawing.Image.FromStream(stream)

                        ' 画像の保存
                        Dim icopath As String = GetIconFilePath(filename)
                        image.Save(icopath, Imaging.ImageFormat.Png)
                    End Using
                End Using

                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Edits the selected cell's item; an empty cell gives the folder's path, which no branch of
    ''' File編集 handles.
    ''' </summary>
    Private Sub 編集()
        If 選択ix < 0 Then Exit Sub
        Dim file As String = GetFilename(選択ix)
        File編集(GetFilePath(file))
    End Sub

    ''' <summary>
    ''' Function files of kinds E, K, W and L open the text editor and M opens the menu editor. Link
    ''' kinds follow their target and edit that, and .lnk shortcuts close the launcher and show the
    ''' shortcut selected in Explorer.
    ''' </summary>
    Private Sub File編集(path As String)
        If path = "" Then Exit Sub
        Select Case IO.Path.GetExtension(path).ToLower
            Case ".utf8"
                Dim cf As New C_機能file名解釈(path)
                Select Case cf.機能記号
                    Case "E", "K", "W", "L"
                        設定登録_テキスト(path)
                    Case "M"
                        設定登録_メニュー(path)
                    Case Else
                        If Isリンク機能(cf.機能記号) Then
                            Dim s = Get正式パス(TextReadUtf8(path))
                            File編集(s)
                        End If
                End Select
            Case ".lnk"
                Close()
                ProcessStart("explorer.exe", "/n,/e,/select,""" & path & """")
        End Select
    End Sub
    ''' <summary>
    ''' Opens the menu editor without waiting, above this window and offset from it.
    ''' </summary>
    Private Sub 設定登録_メニュー(filePath As String)
        Dim f = New Formメニュー設定
        With f
            .Owner = Me
            .TopMost = True
            .Left = Me.Left + 32
            .Top = Me.Top - 32
            .定義名filePath = filePath
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' Opens the text editor without waiting; the file is saved by that window.
    ''' </summary>
    Private Sub 設定登録_テキスト(filePath As String)
        Dim f = New Form_文章入力
        With f
            .Owner = Me
            .Path = filePath
            .Show()
        End With
    End Sub
    ''' <summary>
    ''' The file name carries the kind, e.g. "copy.K.utf8". An existing name asks again; otherwise
    ''' the editor opens and the cell is registered at once, while the editor is still open.
    ''' </summary>
    Private Sub 設定登録(機能記号 As String)
        Dim key As String = ""
        Dim nam As String = ""

        Dim form As New Form_名前入力2
        With form
            .Text = "新規" + 記号to機能名(機能記号) + " 名前入力"
            If .ShowDialog() = DialogResult.OK Then
                nam = .名前
                key = .ComboBox_キー.Text
            End If
            .Dispose()
        End With
        If nam = "" Then Exit Sub
        Dim filename As String = nam & "." & 機能記号 & ".utf8"
        Dim path As String = GetFilePath(filename)
        If File.Exists(path) Then
            MsgBoxOk(filename, "既存ファイル")
            設定登録(機能記号)
        Else
            Select Case 機能記号
                Case "E", "K", "W", "L"
                    設定登録_テキスト(path)
                Case "M"
                    設定登録_メニュー(path)
                Case Else

            End Select
            Joho_add(filename, key, False)
        End If
    End Sub

    ''' <summary>
    ''' Same as 設定登録 for kind M, but an existing menu file of that name is not checked.
    ''' </summary>
    Private Sub メニューファイル作成()
        Dim key As String = ""
        Dim nam As String = ""

        Dim form As New Form_名前入力2
        With form
            .Text = "新規メニュー名"
            If .ShowDialog() = DialogResult.OK Then
                nam = .名前
                key = .ComboBox_キー.Text
            End If
            .Dispose()
        End With
        If nam = "" Then Exit Sub
        Dim filename As String = nam & ".M.utf8"
        Dim path As String = GetFilePath(filename)

        設定登録_メニュー(path)

        Joho_add(filename, key, False)
    End Sub

    ''' <summary>
    ''' Item commands appear only for an occupied selected cell, paste only for an empty one, and
    ''' adding or row and column editing only when a cell is selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim f1 As String = GetFilename(選択ix)
        Dim 選択が実行可能項目 As Boolean = f1 <> ""
        ToolStripMenuItem削除.Visible = 選択が実行可能項目
        ToolStripMenuItem名前変更.Visible = 選択が実行可能項目
        ToolStripMenuItem_Copy.Visible = 選択が実行可能項目
        ToolStripMenuItem_切り取り.Visible = 選択が実行可能項目
        ToolStripMenuItem_貼付け.Visible = Not 選択が実行可能項目
        ToolStripMenuItem親フォルダへ.Visible = ランチャフォルダ <> SettingsFolder_Launcher
        ToolStripMenuItem_貼付け.Enabled = IsClipedFileExist()

        ToolStripMenuItem_登録.Visible = 選択ix >= 0 AndAlso f1 = ""
        ToolStripMenuItem行列編集.Visible = 選択ix >= 0
        Dim iconfile As String = GetPngFile(f1)
        ToolStripMenuItem_Icon削除.Visible = 選択ix >= 0 AndAlso iconfile <> ""

        Dim ccf = New C_機能file名解釈(f1)
        Dim ext = Path.GetExtension(f1).ToLower
        ToolStripMenuItem編集.Visible = ccf.機能記号 <> "N" Or ext = ".lnk"
        ToolStripMenuItem別ウィンドウで開く.Visible = IsDir(f1)
    End Sub
    Private Function ExistIconFile(file As String) As Boolean

    End Function

    ''' <summary>
    ''' True when the clipboard holds a file list, which is what paste needs.
    ''' </summary>
    Private Function IsClipedFileExist() As Boolean
        Dim obj As IDataObject = Clipboard.GetDataObject
        If obj IsNot Nothing Then
            If obj.GetDataPresent(DataFormats.FileDrop) Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Space closes the window and Tab goes to the parent folder; every key is marked handled.
    ''' </summary>
    Private Sub ContextMenuStrip1_KeyUp(sender As Object, e As KeyEventArgs) Handles ContextMenuStrip1.KeyUp
        Select Case e.KeyCode

            Case Keys.Space : Close()
            Case Keys.Tab : 親フォルダへ()

        End Select
        e.Handled = True
    End Sub

    Private Sub ToolStripMenuItem_Add語句貼付_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Add語句貼付.Click
        設定登録("W")
    End Sub

    Private Sub ToolStripMenuItem_Addキーコード送信_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Addキーコード送信.Click
        設定登録("K")
    End Sub

    Private Sub ToolStripMenuItem_Addメニュー_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Addメニュー.Click
        メニューファイル作成()
    End Sub

    Private Sub ToolStripMenuItem_Add実行命令_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Add実行命令.Click
        設定登録("E")
    End Sub

    Private Sub ToolStripMenuItemランチャー_Click(sender As Object, e As EventArgs)
        設定登録("L")
    End Sub

    Private Sub ToolStripMenuItem_フォルダ作成_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_フォルダ作成.Click
        フォルダ作成()
    End Sub

    Private Sub ToolStripMenuItem_AddProgramFiles_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_AddProgramFiles.Click
        OpenProgramFiles("Program Files")
    End Sub

    Private Sub ToolStripMenuItem_AddProgramFiles_x86_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_AddProgramFiles_x86.Click
        OpenProgramFiles("Program Files (x86)")
    End Sub
    ''' <summary>
    ''' Takes the drive from the system Program Files path, e.g. "C:\", and appends the folder name;
    ''' the chosen program gets a ".lnk" shortcut named after it.
    ''' </summary>
    Private Sub OpenProgramFiles(folder As String)
        Dim pf As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        folder = Mid(pf, 1, 3) & folder
        With OpenFileDialog1
            .InitialDirectory = folder
            If .ShowDialog = DialogResult.OK Then

                Dim file = .FileName
                Dim filename As String = Path.GetFileNameWithoutExtension(file) & ".lnk"
                Dim newPath = GetFilePath(filename)
                Makeショートカットファイル(newPath, file, "", "")
                Joho_add(filename, "", False)
            End If
        End With
    End Sub

    Private Sub ToolStripMenuItem共通呼び出し設定_Click(sender As Object, e As EventArgs)
        共通呼び出し設定()
    End Sub
    ''' <summary>
    ''' The dialog is modal and changes type, sizes and font through the public methods below while
    ''' open; afterwards the flags are copied back and the settings are written at once.
    ''' </summary>
    Private Sub 表示フォルダの設定()
        Dim frmNF As New Formランチャ設定
        With frmNF
            .CheckBox実行後閉じない.Checked = 実行後閉じない
            .CheckBox最前面表示.Checked = 最前面表示する
            .CheckBoxアイコン無し.Checked = アイコン無
            .Formランチャ = Me
            .Owner = Me
            .TopMost = TopMost
            .ボタン定義 = ボタン表示タイプ
            .ComboBox枡横幅.Text = 枡横幅.ToString
            .ComboBox枡縦幅.Text = 枡縦幅.ToString
            .ComboBoxアイコンサイズ.Text = 枡印幅.ToString
            .ボタンFont = ボタンFont
            新Formを左横に配置(Me, frmNF)
            .ShowDialog()
            実行後閉じない = .CheckBox実行後閉じない.Checked
            最前面表示する = .CheckBox最前面表示.Checked
            アイコン無 = .CheckBoxアイコン無し.Checked
            TopMost = 最前面表示する
            Joho_write()
            Joho_updated = False
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds the buttons in the new style; the grid and window size stay as they are.
    ''' </summary>
    Public Sub ボタン種別変更(種別 As String)
        ボタン表示タイプ = 種別
        ボタン情報read()
        MenuButtons消去()
        初期処理()
    End Sub
    ''' <summary>
    ''' New cell sizes move and resize every button, resize the window, and raise the minimum window
    ''' size to match.
    ''' </summary>
    Public Sub 枡目幅変更(枡目幅x As Integer, 枡目幅y As Integer)
        枡横幅 = 枡目幅x
        枡縦幅 = 枡目幅y
        ボタンSize.Width = 枡横幅 * 解像度倍数
        ボタンSize.Height = 枡縦幅 * 解像度倍数
        ボタン再配置()
        Window最低限size再構成()
    End Sub
    Private Sub ボタン再配置()
        For i = 0 To IxMax
            Dim bt = menuButtons(i)
            With bt
                .Location = GetボタンLocation(i)
                .Size = ボタンSize
            End With
        Next
        WindowSizeSet()

    End Sub
    ''' <summary>
    ''' Unlike ボタン情報read, no 16-pixel minimum is applied here; every button is redrawn.
    ''' </summary>
    Public Sub アイコンサイズ変更(iconSize As Integer)
        枡印幅 = iconSize
        ボタンiconSize = 枡印幅 * 解像度倍数
        SetButtonAll()
    End Sub
    ''' <summary>
    ''' Redraws every button with the new font; the font is saved with the other settings.
    ''' </summary>
    Public Sub Fontサイズ変更(f As Font)
        ボタンFont = f
        SetButtonAll()
    End Sub

    Private Sub ToolStripMenuItem_Fランチャフォルダ_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Fランチャフォルダ.Click
        ProcessStart(ランチャフォルダ)
    End Sub
    Private Sub ToolStripMenuItem_Fデスクトップ_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Fデスクトップ.Click
        SF実行(Environment.SpecialFolder.Desktop)
    End Sub
    Private Sub ToolStripMenuItem_Fコントロールパネル_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Fコントロールパネル.Click
        ProcessStart("control.exe")
    End Sub
    Private Sub ToolStripMenuItem_Fスタートアップ_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Fスタートアップ.Click
        SF実行(Environment.SpecialFolder.Startup)
    End Sub
    Private Sub ToolStripMenuItem_F送る_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_F送る.Click
        SF実行(Environment.SpecialFolder.SendTo)
    End Sub
    Private Sub ToolStripMenuItem_Resent_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Resent.Click
        SF実行(Environment.SpecialFolder.Recent)
    End Sub
    Private Sub ToolStripMenuItem_AppDataLocal_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_AppDataLocal.Click
        SF実行(Environment.SpecialFolder.LocalApplicationData)
    End Sub
    ''' <summary>
    ''' Opens the given special folder in its associated program.
    ''' </summary>
    Private Sub SF実行(sf As Environment.SpecialFolder)
        ProcessStart(Environment.GetFolderPath(sf))
    End Sub
    Private Sub ToolStripMenuItem_Fmouset_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Fmouset.Click
        ProcessStart(My.Application.Info.DirectoryPath)
    End Sub
    Private Sub ToolStripMenuItem表示フォルダの設定_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem表示フォルダの設定.Click
        表示フォルダの設定()
    End Sub
    Private Sub ToolStripMenuItem_menu説明書_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_menu説明書.Click
        HtmlOpen("launcher")
    End Sub

    Private Sub ToolStripMenuItem行挿入_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem行挿入.Click
        行列編集("行挿入")
    End Sub

    Private Sub ToolStripMenuItem行詰シフト_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem行詰シフト.Click
        行列編集("行削除")
    End Sub

    Private Sub ToolStripMenuItem列挿入_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem列挿入.Click
        行列編集("列挿入")
    End Sub

    Private Sub ToolStripMenuItem列詰シフト_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem列詰シフト.Click
        行列編集("列削除")
    End Sub
    Private Sub ToolStripMenuItem編集_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem編集.Click
        編集()
    End Sub

    Private Sub ToolStripMenuItem削除_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem削除.Click
        削除()
    End Sub

    Private Sub ToolStripMenuItem_Icon削除_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Icon削除.Click
        IconPngFile削除()
    End Sub

    Private Sub ToolStripMenuItem名前変更_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem名前変更.Click
        名前変更()
    End Sub

    Private Sub ToolStripMenuItem_Copy_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Copy.Click
        クリップFileコピー()
    End Sub

    Private Sub ToolStripMenuItem_切り取り_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_切り取り.Click
        クリップFile切り取り()
    End Sub

    Private Sub ToolStripMenuItem_貼付け_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_貼付け.Click
        クリップFile貼り付け()
    End Sub
    Private Sub ToolStripMenuItemフォルダを戻る_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemフォルダを戻る.Click
        フォルダ履歴を戻る()
    End Sub
    Private Sub ToolStripMenuItem親フォルダへ_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem親フォルダへ.Click
        親フォルダへ()
    End Sub
    Private Sub ToolStripMenuItem_閉じる_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_閉じる.Click
        Close()
    End Sub
    Private Sub ToolStripMenuItem_Linkメニュー_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Linkメニュー.Click
        機能リンク作成("M")
    End Sub
    Private Sub ToolStripMenuItem_Link実行_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Link実行.Click
        機能リンク作成("E")
    End Sub
    Private Sub ToolStripMenuItem_Link語句貼付_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Link語句貼付.Click
        機能リンク作成("W")
    End Sub

    Private Sub ToolStripMenuItem_Linkキーコード送信_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Linkキーコード送信.Click
        機能リンク作成("K")
    End Sub

    Private Sub ToolStripMenuItem_Linkランチャーフォルダ_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem_Linkランチャーフォルダ.Click
        機能リンク作成("L")
    End Sub
    Private Sub ToolStripMenuItem別ウィンドウで開く_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem別ウィンドウで開く.Click
        別ウィンドウで開く()
    End Sub
    Private Sub ToolStripMenuItemテキスト文書作成_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemテキスト文書作成.Click
        テキスト文書作成()
    End Sub

    ''' <summary>
    ''' Creates an empty ".txt" in the system default encoding; an existing name is silently
    ''' skipped.
    ''' </summary>
    Private Sub テキスト文書作成()
        Dim frmN2 As New Form_名前入力2
        With frmN2
            .Text = "新規テキスト名入力"
            If .ShowDialog = DialogResult.OK Then
                Dim key As String = .ComboBox_キー.Text
                Dim filename = .TextBox名前.Text & ".txt"
                Dim path = GetFilePath(filename)
                If IO.File.Exists(path) = False Then
                    TextWrite(path, "", Encoding.Default)
                    Joho_add(filename, key, False)
                End If
            End If
            .Dispose()
        End With
    End Sub
    Private Sub ToolStripMenuItem呼出設定_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem呼出設定.Click
        Form設定呼出Open(PBK_hWnd)
    End Sub

    Private Sub Formランチャ_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
    End Sub
    ''' <summary>
    ''' Writes a link file for a chosen function. Example: picking "copy" for kind K creates
    ''' "copy._K.utf8" holding "copy.K.utf8"; for kind L the file is "copy.L.utf8" holding the
    ''' chosen name.
    ''' </summary>
    Private Sub 機能リンク作成(機能記号 As String)
        Dim 機能リンク名 = ""
        Dim frm機能リスト As New Form機能リスト選択
        Formをマウス位置に配置(frm機能リスト.Panel1)
        With frm機能リスト
            .機能記号 = 機能記号
            If .ShowDialog = DialogResult.OK Then
                機能記号 = .機能記号
                機能リンク名 = .機能リンク名
            End If
            .Dispose()
        End With

        If 機能リンク名 = "" Then Exit Sub
        Dim 名前 = Path.GetFileNameWithoutExtension(機能リンク名)
        Dim r記号 As String
        Dim textUtf As String
        If 機能記号 = "L" Then
            r記号 = "L"
            textUtf = 機能リンク名
        Else
            r記号 = "_" & 機能記号
            textUtf = 機能リンク名 & "." & 機能記号 & ".utf8"
        End If
        Dim filename = 名前 & "." & r記号 & ".utf8"
        Dim filePath = GetFilePath(filename)
        TextWriteUtf8(filePath, textUtf)
        Joho_add(filename, "", False)
    End Sub
    Private Sub Formランチャ_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If 実行後閉じない Then

        End If

    End Sub
    ''' <summary>
    ''' True for the current folder or any folder already in the history.
    ''' </summary>
    Public Function Isフォルダ履歴(path As String) As Boolean
        If ランチャフォルダ = path Then Return True
        Return ランチャフォルダ履歴.Contains(path)
    End Function
    ''' <summary>
    ''' Splits a path into name and extension; for .utf8 files the kind stays with the extension.
    ''' Example: "memo.W.utf8" gives S主名 "memo" and K拡張子 ".W.utf8".
    ''' </summary>
    Class PathGet
        Public K拡張子 As String
        Public S主名 As String
        Public Sub New(path As String)
            K拡張子 = IO.Path.GetExtension(path)
            S主名 = IO.Path.GetFileNameWithoutExtension(path)
            If K拡張子.ToLower = ".utf8" Then
                K拡張子 = IO.Path.GetExtension(S主名) & K拡張子
                S主名 = IO.Path.GetFileNameWithoutExtension(S主名)
            End If
        End Sub
    End Class


End Class
