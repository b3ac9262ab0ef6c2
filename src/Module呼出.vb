''' <summary>
''' Keeps the per-application key and mouse-button assignments in memory and on disk, and opens the
''' settings forms that edit them. KeyButtons maps a setting name (the common "＊" entry, or an
''' application, title or class name) to an アプリ別機能, and each アプリ別機能 maps an OptBotDrg (option,
''' button and drag index) to a display text, function symbol and function string. Ks_ReadAll must
''' run before the lookups: it loads one "&lt;name&gt;.utf8" file per entry from
''' SettingsFolder_KeyButton, and 行read parses each tab-separated line. アプリ別機能.Write turns the
''' entries back into lines with To行string, and deletes the file and the KeyButtons entry once
''' nothing is left.
''' </summary>
Module Module呼出
    Public Const 共通設定name = "＊"
    Public Const アプリ区切_C = "_C_"
    Public Const アプリ区切_T = "_T_"
    Public Const 設定種別_共通 = 0
    Public Const 設定種別_アプリ = 1
    Public Const 設定種別_タイトル = 2
    Public Const 設定種別_クラス = 3

    Public FM設定呼出 As Form設定
    Private KeyButtons As New Dictionary(Of String, アプリ別機能)
    Public FM設定呼出_isOpen As Boolean = False
    ''' <summary>
    ''' While FM設定呼出_isOpen is true the existing form is brought forward; otherwise a new Form設定 is
    ''' shown and then given the window handle through 初期情報設定.
    ''' </summary>
    Public Sub Form設定呼出Open(hwnd As IntPtr)
        If FM設定呼出_isOpen Then
            FM設定呼出.Activate()
        Else
            FM設定呼出 = New Form設定
            FM設定呼出.Show()
            FM設定呼出.初期情報設定(hwnd)
            FM設定呼出.Activate()
        End If

    End Sub

    Public Function Get設定種別名(設定種別 As Integer) As String
        ' The comma-separated resource is indexed by the 設定種別 constants, so its items must be in
        ' the order common, application, title, class.
        Return Split(My.Resources.設定種別名, ",")(設定種別)
    End Function

    Public Sub 共通呼び出し設定()
        呼び出し設定(Get設定種別名(設定種別_共通), 共通設定name)
    End Sub


    Public Sub アプリ別呼び出し設定(設定名 As String)
        呼び出し設定(Get設定種別名(設定種別_アプリ), 設定名)
    End Sub

    Public Sub アプリクラス別呼び出し設定(設定名 As String)
        呼び出し設定(Get設定種別名(設定種別_クラス), 設定名)
    End Sub


    Public Sub アプリタイトル別呼び出し設定(設定名 As String)
        呼び出し設定(Get設定種別名(設定種別_タイトル), 設定名)
    End Sub


    Public Sub 呼び出し設定(設定タイトル As String, 設定名 As String)

        ' Each call opens a separate Form設定マウス, so the same setting can be open in several
        ' windows.
        With New Form設定マウス
            .設定名 = 設定名
            .Text = 設定タイトル
            .Show()
        End With
    End Sub

    Public Function Ks_Getアプリ別機能(pname As String) As アプリ別機能
        ' Throws KeyNotFoundException for a name that is not loaded; check Ks_Exist first.
        Return KeyButtons(pname)
    End Function

    Public Function Ks_Add(pname As Object) As アプリ別機能
        Dim kb As New アプリ別機能
        ' Dictionary.Add throws ArgumentException if the name is already registered.
        KeyButtons.Add(CStr(pname), kb)
        Return kb
    End Function

    Public Sub Ks_ReadAll()
        ' Clearing first makes a reload mirror the folder exactly, so entries whose files were
        ' removed disappear.
        KeyButtons.Clear()
        Dim files = IO.Directory.GetFiles(Module1.SettingsFolder_KeyButton)
        For Each fpath As String In files
            ' Only ".utf8" is stripped, so a name holding a dot, such as a title with a file name,
            ' loads whole.
            Dim pname = IO.Path.GetFileNameWithoutExtension(fpath)
            Dim kb As New アプリ別機能
            kb.Read(pname)
            KeyButtons.Add(pname, kb)
        Next
    End Sub

    Public Function Ks_Exist(k As String) As Boolean
        Return KeyButtons.ContainsKey(k)
    End Function

    Public Sub Ks_登録済プロセス名リスト(cb As ComboBox)
        cb.Items.Clear()
        For Each kv As KeyValuePair(Of String, アプリ別機能) In KeyButtons
            Dim pname = kv.Key
            ' The common "＊" entry never appears in the list; setting Sorted afterwards sorts what
            ' was added.
            If pname <> 共通設定name Then cb.Items.Add(pname)
        Next
        cb.Sorted = True
    End Sub

    Public Sub Ks_削除(pnam As String)
        ' The common entry can never be deleted.
        If pnam = 共通設定name Then Exit Sub
        If KeyButtons.ContainsKey(pnam) Then
            KeyButtons.Remove(pnam)
            Dim fn = GetPath(pnam)
            Try
                ' The entry is already gone from memory, so a failed file delete is ignored and
                ' the file may come back on the next Ks_ReadAll.
                IO.File.Delete(fn)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Sub Ks_登録済プロセス名リスト(cb As ListBox)
        cb.Items.Clear()
        For Each kv As KeyValuePair(Of String, アプリ別機能) In KeyButtons
            Dim pname = kv.Key
            If pname <> 共通設定name Then cb.Items.Add(pname)
        Next
        cb.Sorted = True
    End Sub

    Private Function GetPath(pname As String) As String
        ' This naming matches Ks_ReadAll, which takes the name from the file name without ".utf8".
        Return IO.Path.Combine(Module1.SettingsFolder_KeyButton, pname & ".utf8")
    End Function


    Public Class Ks_Get
        Public 機能記号 As String = ""
        Public 機能文字列 As String = ""
        Public 表示 As String = ""
        Public PBK As アプリ別機能
        Public Exist As Boolean = False
        ''' <summary>
        ''' Exist stays False, with empty strings, when the name is not loaded or has no entry for
        ''' the key; in the first case PBK is also Nothing.
        ''' </summary>
        Public Sub New(pname As String, opt As Integer, bot As Integer, Optional drg As Integer = 0)
            Exist = False
            If Not KeyButtons.ContainsKey(pname) Then Exit Sub
            PBK = KeyButtons(pname)
            If Not PBK.Exist(opt, bot, drg) Then
                Exit Sub
            Else
                Dim ret = PBK.GetD(opt, bot, drg)
                Exist = True
                機能記号 = ret.機能記号
                機能文字列 = ret.機能文字列
                表示 = ret.表示
            End If

        End Sub
    End Class

    Public Structure S表示と機能
        Dim 表示 As String
        Dim 機能記号 As String
        Dim 機能文字列 As String
        Public Sub New(h As String, kg As String, km As String)
            表示 = h
            機能記号 = kg
            機能文字列 = km
        End Sub
    End Structure

    Public Class アプリ別機能
        ''' <summary>
        ''' Dictionary lookup uses default structure equality on the three stored characters, not
        ''' OptBotDrg.Equ.
        ''' </summary>
        Private P機能 As Dictionary(Of OptBotDrg, S表示と機能)
        Public Sub New()
            P機能 = New Dictionary(Of OptBotDrg, S表示と機能)
        End Sub

        Public Sub Read(pname As String)

            Dim content As String = Module1.TextReadUtf8(GetPath(pname))
            Dim a = Split(content, vbCrLf)

            ' Lines without exactly four tab fields are skipped; a later line with the same key
            ' overwrites an earlier one.
            For Each line As String In a
                Dim ls = New 行read(line)
                If Not ls.OKdata Then Continue For
                P機能(ls.OBD) = ls.S表示と機能
            Next
        End Sub
        Public Sub Write(pname As String)
            Dim dataBuilder = New Text.StringBuilder
            For Each k As OptBotDrg In P機能.Keys
                dataBuilder.Append(To行string(k))
            Next
            Dim fn = GetPath(pname)
            Dim data = dataBuilder.ToString
            ' An empty result removes the file and also drops the name from KeyButtons, so an
            ' emptied setting is forgotten.
            If data = "" Then
                Module1.DeleteFile(fn)
                KeyButtons.Remove(pname)
            Else

                Module1.TextWriteUtf8(fn, data)
            End If
        End Sub

        Public Function To行string(k As OptBotDrg) As String
            Dim h = P機能(k)
            ' A line looks like option+button name, tab, drag name, tab, display, tab, symbol, one
            ' space, compressed string; 行read relies on that single space to cut the symbol off.
            Return GetOptBot名(k) & vbTab & GetDrg名(k) & vbTab & h.表示 & vbTab & h.機能記号 & " " & 単行縮dataへの圧縮(h.機能文字列) & vbCrLf
        End Function

        Public Function ToOptBotDrg(optbot As String, drg名 As String) As OptBotDrg
            ' The last Bot名Len characters name the button and the rest names the option, e.g. with
            ' Bot名Len = 1 the field "AB" splits into option "A" and button "B".
            Dim bot = Right(optbot, Bot名Len)
            Dim Opt = Left(optbot, Len(optbot) - Bot名Len)
            Return New OptBotDrg(Opt名toi(Opt), Bot名toi(bot), Drg文字toIx(drg名))
        End Function

        Private Function GetOptBot名(k As OptBotDrg) As String
            Return Opt名(k.GetOpt) & Bot名(k.GetBot)
        End Function
        Private Function GetDrg名(k As OptBotDrg) As String
            Return Drg名(k.GetDrg)
        End Function

        Public Function GetOBDs() As OptBotDrg()
            Dim ary(P機能.Count - 1) As OptBotDrg
            Dim i = 0
            For Each a As OptBotDrg In P機能.Keys
                ary(i) = a
                i += 1
            Next

            Return ary
        End Function


        Public Function Bot名toi(bot As String) As Integer
            bot = bot.ToUpper
            ' Only the argument is upper-cased, so only Bot名 entries stored in upper case can
            ' match; an unknown name falls back to index 0.
            For i = 0 To Bot名.Length - 1
                If Bot名(i) = bot Then Return i
            Next
            Return 0
        End Function

        Public Function Opt名toi(opt As String) As Integer
            opt = opt.ToUpper
            For i = 0 To Opt名.Length - 1
                If Opt名(i).ToUpper = opt Then Return i
            Next
            ' An unknown option name falls back to index 0, which silently merges it with that
            ' option.
            Return 0
        End Function


        Public Sub Dset(opt As Integer, bot As Integer, drg As Integer, 機能 As S表示と機能)
            P機能(tokey(opt, bot, drg)) = 機能
        End Sub
        Public Function Exist(opt As Integer, bot As Integer, drg As Integer) As Boolean
            Return P機能.ContainsKey(tokey(opt, bot, drg))
        End Function

        Public Function GetD(opt As Integer, bot As Integer, drg As Integer) As S表示と機能
            Return GetD(tokey(opt, bot, drg))
        End Function

        ''' <summary>
        ''' Missing keys give empty strings instead of throwing, unlike the methods that index P機能
        ''' directly.
        ''' </summary>
        Public Function GetD(k As OptBotDrg) As S表示と機能
            If Not P機能.ContainsKey(k) Then
                Dim ret As New S表示と機能
                ret.機能記号 = ""
                ret.機能文字列 = ""
                ret.表示 = ""
                Return ret
            Else
                Return P機能(k)
            End If
        End Function

        Private Function tokey(opt As Integer, bot As Integer, drg As Integer) As OptBotDrg
            Return New OptBotDrg(opt, bot, drg)
        End Function

        ''' <summary>
        ''' ByRef is needed because ListBox設定定義 is a structure; passed by value, the caller's copy
        ''' would stay unchanged.
        ''' </summary>
        Public Sub SetListBox表現(ByRef lb As ListBox設定定義, obd As OptBotDrg)
            Dim drg = GetDrg名(obd)
            Dim h = P機能(obd)
            Dim kg = h.機能記号
            If kg = "_" Then
                kg = kg & B_Right(h.機能文字列, 1)
            Else
                kg = " " & kg
            End If

            ' The text is option+button name, drag name, " = ", then "[display]" when there is
            ' one, and the function string only for symbols "M" and "L".
            Dim s = GetOptBot名(obd) & drg & " = "
            Dim x = h.表示 : If x <> "" Then s = s & "[" & x & "]"
            Select Case h.機能記号
                Case "M", "L"
                    s = s & h.機能文字列
                Case Else

            End Select

            lb.list表現 = s
            lb.obd = obd
            lb.Drg記号 = drg
            lb.機能記号 = h.機能記号
        End Sub

        Public Function ToListBox表現(obd As OptBotDrg) As String
            Dim drg = GetDrg名(obd)
            ' A blank drag name is shown as a full-width space.
            If drg = "" Then drg = "　"
            ' Throws KeyNotFoundException when obd has no entry.
            Dim h = P機能(obd)
            Dim kg = h.機能記号
            If kg = "_" Then
                kg = kg & B_Right(h.機能文字列, 1)
            Else
                kg = " " & kg
            End If

            Dim s = GetOptBot名(obd) & drg & " = "
            Dim x = h.表示 : If x <> "" Then s = s & "[" & x & "]"
            Select Case h.機能記号
                Case "M", "L"
                    s = s & h.機能文字列
                Case Else

            End Select

            Return s
        End Function
        Public Function Get機能記号(obd As OptBotDrg) As String
            Dim drg = GetDrg名(obd)
            If drg = "" Then drg = "　"

            Return P機能(obd).機能記号
        End Function

        Public Function Get行string(k As OptBotDrg) As String
            Return To行string(k)
        End Function

        Public Function 既存(obd As OptBotDrg) As Boolean
            Return P機能.ContainsKey(obd)
        End Function
        Public Sub 追加(obd As OptBotDrg, hk As S表示と機能)
            ' Add throws if obd already exists; 更新 overwrites or inserts.
            P機能.Add(obd, hk)
        End Sub
        Public Sub 更新(obd As OptBotDrg, hk As S表示と機能)
            P機能(obd) = hk
        End Sub

        Public Sub SetKeyData(opt As Integer, bot As Integer, drg As Integer, 表示 As String, 機能記号 As String, 機能文字列 As String)
            Dim obd = tokey(opt, bot, drg)
            Dim hk As S表示と機能
            hk.機能記号 = 機能記号
            hk.機能文字列 = 機能文字列
            hk.表示 = 表示
            P機能(obd) = hk
        End Sub

        Public Sub Delete(obd As OptBotDrg)
            P機能.Remove(obd)
        End Sub
    End Class

    ''' <summary>
    ''' Each part is stored as the first character of its decimal text, so only values 0 to 9 come
    ''' back unchanged from GetOpt, GetBot and GetDrg.
    ''' </summary>
    Public Structure OptBotDrg
        Private Copt As Char
        Private Cbot As Char
        Private Cdrg As Char
        Public Sub New(o As Integer, b As Integer, d As Integer)
            Copt = CChar(o.ToString)
            Cbot = CChar(b.ToString)
            Cdrg = CChar(d.ToString)
        End Sub
        Public Function GetOpt() As Integer
            ' Val gives a Double from the digit character, which is narrowed to Integer on return.
            Return Val(Copt)
        End Function
        Public Function GetBot() As Integer
            Return Val(Cbot)
        End Function
        Public Function GetDrg() As Integer
            Return Val(Cdrg)
        End Function
        Public Function Equ(k As OptBotDrg) As Boolean
            If Copt = k.Copt AndAlso Cbot = k.Cbot AndAlso Cdrg = k.Cdrg Then
                Return True
            Else
                Return False
            End If
        End Function
    End Structure

    Public Class 行read
        Inherits アプリ別機能
        Public S表示と機能 As S表示と機能
        Public OBD As OptBotDrg
        Public OKdata As Boolean
        Public Sub New(line As String)
            Dim a = Split(line, vbTab)
            S表示と機能 = New S表示と機能
            If a.Length <> 4 Then
                OKdata = False
                Exit Sub
            End If
            ' Any four-field line counts as valid; unknown option, button or drag names still map
            ' to index 0.
            OKdata = True
            Dim optBot = a(0)
            Dim drg = a(1)
            OBD = ToOptBotDrg(optBot, drg)
            With S表示と機能
                .表示 = a(2)
                Dim x = a(3)
                Dim kg As String
                Dim km As String
                ' Symbols starting with "_" are two characters, e.g. "_a xyz" gives symbol "_a"
                ' and string "xyz", while "M xyz" gives "M" and "xyz"; in both cases the space
                ' after the symbol is skipped.
                If Left(x, 1) = "_" Then
                    kg = Left(x, 2)
                    km = Mid(x, 4)
                Else
                    kg = Left(x, 1)
                    km = Mid(x, 3)

                End If
                .機能記号 = kg
                ' A "W" entry with no string of its own takes the display text as its function
                ' string.
                If kg = "W" AndAlso km = "" Then
                    .機能文字列 = .表示
                Else
                    .機能文字列 = 単行縮dataの展開(km)
                End If
            End With

        End Sub
    End Class

    ''' <summary>
    ''' Only holds one key with its display and function pair; its fields are private.
    ''' </summary>
    Public Class SKB
        Dim OBD As OptBotDrg
        Dim HK As S表示と機能
        Public Sub New(OptBotDrg As OptBotDrg, S表示と機能 As S表示と機能)
            OBD = OptBotDrg
            HK = S表示と機能
        End Sub

    End Class

    ''' <summary>
    ''' Filled by アプリ別機能.SetListBox表現.
    ''' </summary>
    Public Structure ListBox設定定義
        Public obd As OptBotDrg
        Public list表現 As String
        Public 機能記号 As String
        Public Drg記号 As String
    End Structure
End Module
