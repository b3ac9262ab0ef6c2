''' <summary>
''' Maps function kinds between a short symbol (one letter, or "_" plus a letter for link kinds), a
''' 機能種別 value, a display name, an icon and a help topic. It also packs text into single
''' tab-separated lines: 単行縮dataへの圧縮 runs before Get機能LineString writes a line, and 単行縮dataの展開
''' restores the text on reading. Function files are named name.symbol.utf8 under
''' SettingsFolder_Base. Get機能file名 and Get正式機能path build such names, while C_機能file名解釈, Get機能リンク名
''' and Get機能記号fromPath split them again, using 語句貼付 when no symbol is present.
''' </summary>
Module Module機能
    Public Const 機能記号_Nop As String = "N"
    Public Const 機能記号_キーコード送信 As String = "K"
    Public Const 機能記号_語句貼付 As String = "W"
    Public Const 機能記号_実行処理 As String = "E"
    Public Const 機能記号_メニュー As String = "M"
    Public Const 機能記号_ランチャー As String = "L"
    Public Const 機能記号_file As String = "F"

    ''' <summary>
    ''' Each link symbol is a plain symbol with "_" in front, and Isリンク機能 relies on that first
    ''' character.
    ''' </summary>
    Public Const 機能記号_linkキーコード送信 As String = "_K"
    Public Const 機能記号_link語句貼付 As String = "_W"
    Public Const 機能記号_link実行処理 As String = "_E"
    Public Const 機能記号_linkメニュー As String = "_M"
    Public Const 機能記号_link As String = "_"

    Enum 機能種別 As Integer
        NOP
        キーコード送信
        語句貼付
        実行処理
        メニュー
        ランチャー
        [file]

        linkキーコード送信
        link語句貼付
        link実行処理
        linkメニュー
    End Enum


    ''' <summary>
    ''' The first character is the 実行処理 symbol "E", and the command text follows it.
    ''' </summary>
    Public Const C_設定命令 As String = "Esetting:show"


    ''' <summary>
    ''' Any unknown symbol, "N" included, gives the normal mouse label; for example, "_W" gives
    ''' w語句貼付 &amp; " " &amp; wリンク.
    ''' </summary>
    Public Function 記号to機能名(ByVal 機能種別記号 As String) As String
        Select Case 機能種別記号
            Case 機能記号_語句貼付 : Return My.Resources.w語句貼付
            Case 機能記号_キーコード送信 : Return My.Resources.wキーコード送信
            Case 機能記号_実行処理 : Return My.Resources.w実行処理
            Case 機能記号_メニュー : Return My.Resources.wメニュー
            Case 機能記号_ランチャー : Return My.Resources.wランチャー
            Case 機能記号_file : Return My.Resources.wファイル実行

            Case 機能記号_link語句貼付 : Return My.Resources.w語句貼付 + " " + My.Resources.wリンク
            Case 機能記号_linkキーコード送信 : Return My.Resources.wキーコード送信 + " " + My.Resources.wリンク
            Case 機能記号_link実行処理 : Return My.Resources.w実行処理 + " " + My.Resources.wリンク
            Case 機能記号_linkメニュー : Return My.Resources.wメニュー + " " + My.Resources.wリンク

            Case Else : Return My.Resources.w通常マウス機能

        End Select
    End Function
    ''' <summary>
    ''' A bare "_" or "N" gives NOP here, and IxTo記号 turns NOP back into "N".
    ''' </summary>
    Public Function 記号toIx(ByVal 機能種別記号 As String) As Integer
        Select Case 機能種別記号
            Case "W" : Return 機能種別.語句貼付
            Case "K" : Return 機能種別.キーコード送信
            Case "E" : Return 機能種別.実行処理
            Case "M" : Return 機能種別.メニュー
            Case "L" : Return 機能種別.ランチャー
            Case "F" : Return 機能種別.file

            Case 機能記号_link語句貼付 : Return 機能種別.link語句貼付
            Case 機能記号_linkキーコード送信 : Return 機能種別.linkキーコード送信
            Case 機能記号_link実行処理 : Return 機能種別.link実行処理
            Case 機能記号_linkメニュー : Return 機能種別.linkメニュー

            Case Else : Return 機能種別.NOP
        End Select

    End Function
    ''' <summary>
    ''' The parameter has no type, so it is an Object, and Select compares it with the enum values;
    ''' any value not listed gives "N".
    ''' </summary>
    Public Function IxTo記号(ByVal 機能種別ix) As String
        Select Case 機能種別ix
            Case 機能種別.語句貼付 : Return "W"
            Case 機能種別.キーコード送信 : Return "K"
            Case 機能種別.実行処理 : Return "E"
            Case 機能種別.メニュー : Return "M"
            Case 機能種別.ランチャー : Return "L"
            Case 機能種別.file : Return "F"

            Case 機能種別.link語句貼付 : Return 機能記号_link語句貼付
            Case 機能種別.linkキーコード送信 : Return 機能記号_linkキーコード送信
            Case 機能種別.link実行処理 : Return 機能記号_link実行処理
            Case 機能種別.linkメニュー : Return 機能記号_linkメニュー

            Case Else : Return 機能記号_Nop
        End Select

    End Function

    ''' <summary>
    ''' Only 機能文字列 is compressed, so a tab inside the key, item name or condition would shift the
    ''' fields of the stored line.
    ''' </summary>
    Public Function Get機能LineString(ByVal キー As String, ByVal 項目名 As String, ByVal 機能記号 As String, ByVal 機能文字列 As String, ByVal 条件式 As String) As String
        Return キー & vbTab & 項目名 & vbTab & (機能記号 & " " & 単行縮dataへの圧縮(機能文字列)) & vbTab & 条件式
    End Function

    ''' <summary>
    ''' Unlike 記号toIx, a bare "_" has an icon of its own here.
    ''' </summary>
    Public Function 機能Iamge(ByVal 機能記号 As String) As Drawing.Image
        Select Case 機能記号
            Case "K" : Return My.Resources.リターン48
            Case "W" : Return My.Resources.語句貼付
            Case "E" : Return My.Resources.歯車
            Case "M" : Return My.Resources.メニュー
            Case 機能記号_linkメニュー : Return My.Resources.メニューリンク48
            Case "L" : Return My.Resources.田
            Case "F" : Return My.Resources.file48
            Case 機能記号_linkキーコード送信 : Return My.Resources.リターンリンク48
            Case 機能記号_link語句貼付 : Return My.Resources.語句貼付リンク48
            Case 機能記号_link実行処理 : Return My.Resources.歯車リンク48
            Case 機能記号_link : Return My.Resources.弓
            Case Else : Return My.Resources.Nop48
        End Select
    End Function
    ''' <summary>
    ''' A bare "_" also counts as a link; an empty string gives False.
    ''' </summary>
    Public Function Isリンク機能(ByVal 機能記号 As String) As Boolean
        Return (Left$(機能記号, 1) = 機能記号_link)
    End Function
    ''' <summary>
    ''' Symbols not listed here, such as "_M" and "F", open the index page.
    ''' </summary>
    Public Sub Help_by機能(ByVal 機能記号 As String)
        Select Case 機能記号
            Case "K", 機能記号_linkキーコード送信 : HtmlOpen("key")
            Case "W", 機能記号_link語句貼付 : HtmlOpen("paste")
            Case "E", 機能記号_link実行処理 : HtmlOpen("c")
            Case "M" : HtmlOpen("menu")
            Case "L" : HtmlOpen("launcher")
            Case Else : HtmlOpen("index")
        End Select
    End Sub


    ''' <summary>
    ''' Only a marker followed by ChrW(31) is converted, so a plain ⇨ or ⏎ in the user's text comes
    ''' back unchanged.
    ''' </summary>
    Public Function 単行縮dataの展開(ByVal 文字列 As String) As String
        文字列 = Replace(文字列, "⇨" & ChrW(31), vbTab)
        文字列 = Replace(文字列, "⏎" & ChrW(31), vbCrLf)
        Return 文字列
    End Function
    ''' <summary>
    ''' Tabs and CRLFs would break the tab-separated stored line, so each becomes a marker plus
    ''' ChrW(31). For example, "a" &amp; vbTab &amp; "b" becomes "a⇨" &amp; ChrW(31) &amp; "b". A
    ''' lone LF, which a multiline TextBox gives for a line break under Mono, counts as CRLF; a lone
    ''' CR is not changed.
    ''' </summary>
    Public Function 単行縮dataへの圧縮(ByVal 文章 As String) As String
        文章 = Replace(改行をCrLfに(文章), vbCrLf, "⏎" & ChrW(31))
        文章 = Replace(文章, vbTab, "⇨" & ChrW(31))

        Return 文章
    End Function

    ''' <summary>
    ''' Under Mono a multiline TextBox breaks its lines with a lone LF; this gives CRLF, as on Windows.
    ''' </summary>
    Public Function 改行をCrLfに(ByVal 文章 As String) As String
        ' CRLF is first reduced to LF so that it is not doubled; for example, "a" & vbCrLf & "b" &
        ' vbLf & "c" becomes "a" & vbCrLf & "b" & vbCrLf & "c".
        Return Replace(Replace(文章, vbCrLf, vbLf), vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' Splits a function file path into folder, name and symbol; 機能リンク名 joins the name back onto
    ''' the folder without the symbol or the extension.
    ''' </summary>
    Class C_機能file名解釈
        ' 入力値
        Public 名前 As String
        Public 機能記号 As String = 機能記号_Nop
        Dim Directory As String
        Public Sub New(ByVal path)
            ' For an empty path, 名前 and Directory stay Nothing and 機能記号 stays "N".
            If path = "" Then Exit Sub

            Directory = IO.Path.GetDirectoryName(path)
            ' 拡張子を取り出す
            Dim ext As String = IO.Path.GetExtension(path)
            名前 = IO.Path.GetFileNameWithoutExtension(path)
            ' For example, "memo.K.UTF8" gives 名前 "memo" and 機能記号 "K". With any other extension,
            ' 名前 is the bare file name and the symbol stays "N".
            Select Case ext.ToLower
                Case ".utf8"
                    機能記号 = Mid(IO.Path.GetExtension(名前), 2)
                    名前 = IO.Path.GetFileNameWithoutExtension(名前)
                    ' "memo.utf8" has no inner extension, so it is read as 語句貼付.
                    If 機能記号 = "" Then 機能記号 = 機能記号_語句貼付
                Case Else
            End Select
        End Sub
        Public Function 機能リンク名() As String
            Return Get短縮パス(IO.Path.Combine(Directory, 名前))
        End Function

    End Class


    ''' <summary>
    ''' For example, ("memo", "K") gives "memo.K.utf8".
    ''' </summary>
    Public Function Get機能file名(ByVal 名前 As String, ByVal 機能記号 As String) As String
        名前 = 禁止文字を全角化(名前)
        Return 名前 + "." + 機能記号 + ".utf8"

    End Function
    Public Function Get正式機能path(ByVal 機能リンク名 As String, ByVal 機能記号 As String) As String
        Return IO.Path.Combine(SettingsFolder_Base, 機能リンク名 + "." + 機能記号 + ".utf8")
    End Function
    Public Function Get短縮パス(ByVal path As String) As String
        '正式path->機能リンク名
        Dim base_level As Integer = Len(SettingsFolder_Base)
        ' Mid starts at base_level + 2 to skip both the base folder and the one separator after
        ' it, which leaves a relative link name.
        If B_Left(path, base_level) = SettingsFolder_Base Then Return Mid$(path, base_level + 2) Else Return path
    End Function
    Public Function Get正式パス(ByVal path As String) As String
        ' A path whose second and third characters are ":\" has a drive letter and is returned as
        ' it is; any other path is taken as relative to the base folder.
        If Mid$(path, 2, 2) = ":\" Then Return path
        Return IO.Path.Combine(SettingsFolder_Base, path)
    End Function
    Public Function Get機能リンク名(ByVal path As String) As String
        Dim rr = Get短縮パス(Get拡張子除去Path(path))
        ' Only a one-character symbol is removed; for example, "memo.K.utf8" gives "memo".
        If Mid$(rr, Len(rr) - 1, 1) = "." Then Return B_Left(rr, Len(rr) - 2) Else Return rr
    End Function
    Public Function Get機能記号fromPath(ByVal path As String) As String
        Dim rr = IO.Path.GetFileNameWithoutExtension(path)
        ' For example, "memo.K.utf8" gives "K", and "memo.utf8" gives "W" because "memo" has no
        ' dot before its last character.
        If Mid$(rr, Len(rr) - 1, 1) = "." Then Return B_Right(rr, 1) Else Return 機能記号_語句貼付

    End Function
    Public Function Get拡張子除去Path(ByVal path As String) As String
        ' Removes only the last extension, so "memo.K.utf8" becomes "memo.K" in the same folder.
        Return IO.Path.Combine(IO.Path.GetDirectoryName(path), IO.Path.GetFileNameWithoutExtension(path))
    End Function

End Module
