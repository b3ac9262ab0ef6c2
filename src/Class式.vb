' Evaluates expressions of a small scripting language as text, numbers or truth values. Each
' public entry point first replaces quoted literals with "'N " markers stored in 定字列s, and
' parenthesised groups with "(N)" markers stored in 括弧内保存, so later splits on ";", ".", ",", "|",
' "&" and operators never cut inside them. Text expressions are split at ";" into terms whose
' results are concatenated. Each term is a dot chain: the first element fetches a value (a
' literal, escape, environment query, function, number or variable) and the later elements
' transform it. Arithmetic and comparisons reuse the same term evaluator for their operands, and
' the marker tables are rebuilt on every entry call.
Imports System.Text

Public Class Class式
    ''' <summary>
    ''' Literal contents in the order they appeared; a "'N " marker in the separated text refers to
    ''' entry N. Cleared by each separation pass.
    ''' </summary>
    Dim 定字列s As New List(Of String)
    ''' <summary>
    ''' Next free index in 括弧内保存; after each addition it equals the list's count, so the number
    ''' written in a "(N)" marker is that entry's position.
    ''' </summary>
    Dim 括弧内保存ix = 0
    ''' <summary>
    ''' Inner text of each parenthesised group, already separated itself, so its own nested groups
    ''' appear as "(N)" markers pointing to lower indices.
    ''' </summary>
    Dim 括弧内保存 As New List(Of String)
    ''' <summary>
    ''' Raw, unevaluated arguments of the chain element most recently parsed by 文字列項演算, split at
    ''' top-level commas; read afterwards by 値取得, 値加工, 関文参照 and 実行環境参照値.
    ''' </summary>
    Dim 引値s As List(Of String)
    ''' <summary>
    ''' Argument count matching 引値s; set to 0 for elements without brackets so commands do not use
    ''' arguments left over from an earlier element.
    ''' </summary>
    Dim 引値数 As Integer
    ''' <summary>
    ''' True when the current chain element had brackets; in 値取得 it decides whether a plain name is
    ''' a function call or a variable.
    ''' </summary>
    Dim 括弧有り As Boolean


    ''' <summary>
    ''' Host that supplies variables, functions, row data, the window handle and the encoding.
    ''' </summary>
    Dim 環境 As C実行環境
    ''' <summary>
    ''' Created with a reference to this evaluator; the fix command hands values to its 具体化.
    ''' </summary>
    Public 変身 As 変身文字列

    Public Sub New(実行環境 As C実行環境)
        環境 = 実行環境
        変身 = New 変身文字列(Me)
        定字列s.Clear()
    End Sub

    ''' <summary>
    ''' 文字列式・数式をSplit指定文字で分離する
    ''' </summary>
    Public Function Split文字列式(式 As String, 区切 As String) As String()
        ' Separating first means a delimiter inside quotes or brackets is hidden in a marker and
        ' does not split. For example, "a,'x,y'" with 区切 "," becomes "a,'0 " and yields two
        ' pieces: the value of variable a and "x,y".
        Dim 定字列分離式 = 定字列と括弧内の分離(式)
        Dim xs = Split(定字列分離式, 区切)
        Dim 戻値(xs.Length - 1) As String
        For ix = 0 To xs.Length - 1
            戻値(ix) = 文字列式解析(xs(ix))
        Next
        Return 戻値
    End Function
    ''' <summary>
    ''' 条件式　真偽を返す
    ''' </summary>
    Public Function 論理式計算(論理式 As String) As Boolean
        ' "|" is split before "&" is split in 論理式and, so AND binds tighter. "a=1&b=2|c=3" is true
        ' whenever c is 3. Both levels stop at the first deciding part, so the remaining
        ' comparisons are not evaluated.
        Dim 定字列分離式 = 定字列と括弧内の分離(論理式)
        Dim xs = Split(定字列分離式, "|")
        For Each 式 In xs
            If 論理式and(式) Then Return True
        Next
        Return False
    End Function
    Private Function 論理式and(式 As String) As Boolean
        Dim xs = Split(式, "&")
        For Each x In xs
            If 比較式(x) = False Then Return False
        Next
        Return True
    End Function
    Private Function 比較式(式 As String) As Boolean
        ' Comparison symbols are recognised only as single characters; "<>" and ">>" are rebuilt
        ' below from the symbol and the first character after it.
        Dim mws As New SplitAny記号(式, "=<>≠≦≧⊆⊇")
        ' Without a comparison, the whole part must evaluate to "1" or "0", the values produced by
        ' commands such as contains and not. Anything else goes to 中断.
        If mws.区切りが在った = False Then
            Dim ans As String = 文字列式解析(式)
            Select Case ans
                Case "1"
                    Return True
                Case "0"
                    Return False
                Case Else
                    中断("論理値異常")
            End Select
        End If

        Dim 記号 As Char = mws.区切記号
        Dim sp0 As String = mws.前半
        Dim sp1 As String = mws.後半
        Dim sp As String = sp1
        ' For example, "a<>b" gives symbol "<" and 後半 ">b", which becomes "≠" with right operand
        ' "b". ">>" likewise becomes "⊇", meaning the left side contains the right.
        Select Case 記号 & Left(sp1, 1)
            Case "<>"
                記号 = "≠"
                sp = Mid(sp1, 2)
            Case ">>"
                記号 = "⊇"
                sp = Mid(sp1, 2)
        End Select

        Dim 文字列1 As String = 文字列式解析(sp0)
        Dim 文字列2 As String = 文字列式解析(sp)
        Return 文字列比較(文字列1, 文字列2, 記号)
    End Function
    ''' <summary>
    ''' "=" and "≠" are exact string tests and "⊇"/"⊆" are substring tests. The ordering symbols
    ''' compare numerically only when both sides are numeric.
    ''' </summary>
    Private Function 文字列比較(文字列1 As String, 文字列2 As String, 比較記号 As Char) As Boolean
        Select Case 比較記号
            Case "="
                Return 文字列1 = 文字列2
            Case "≠"
                Return 文字列1 <> 文字列2
            Case "⊇"
                Return 文字列1.Contains(文字列2)
            Case "⊆"
                Return 文字列2.Contains(文字列1)
        End Select
        Dim 差 As Integer
        ' "10" against "9" compares 10 with 9 and is greater. "10" against "9x" falls back to
        ' string comparison, where "10" sorts first.
        If IsNumeric(文字列1) AndAlso IsNumeric(文字列2) Then 差 = Val(文字列1).CompareTo(Val(文字列2)) Else 差 = String.Compare(文字列1, 文字列2)
        Select Case 比較記号
            Case "<" : Return 差 < 0
            Case ">" : Return 差 > 0
            Case "≦" : Return 差 <= 0
            Case "≧" : Return 差 >= 0
        End Select
        ' An unknown symbol gives False.
        Return False
    End Function

    Public Function 数式計算(式 As String) As String
        Dim 定字列分離式 = 定字列と括弧内の分離(式)
        ' The Double result is turned into text, so "7/2" returns "3.5".
        Return 数式(定字列分離式).ToString()
    End Function


    ''' <summary>
    ''' "+" and "-" are split before "*" and "/", which makes multiplication and division bind
    ''' tighter. Each level splits at its last operator, so a chain applies left to right.
    ''' </summary>
    Private Function 数式(b式 As String) As Double
        ' "2+3*4" splits at "+", giving 2 plus 数式x("3*4") = 12, so 14. "8-2-1" evaluates "8-2"
        ' first and then subtracts 1, giving 5.
        Debug.Print("数式 b式=" & b式)
        Dim mws As New SplitAny記号(b式, "+-", True)
        If mws.区切りが在った = False Then
            Return 数式x(b式)
        Else
            Dim 前半 As Double = 数式(mws.前半)
            Dim 後半 As Double = 数式x(mws.後半)
            Select Case mws.区切記号
                Case "+"
                    Return 前半 + 後半
                Case "-"
                    Return 前半 - 後半
            End Select
        End If
    End Function
    ''' <summary>
    ''' Same shape as 数式, for "*" and "/". Division by zero follows Double rules and yields infinity
    ''' or NaN rather than an exception.
    ''' </summary>
    Private Function 数式x(b式 As String) As Double
        Dim mws As New SplitAny記号(b式, "*/", True)
        If mws.区切りが在った = False Then
            Return 数式項(b式)
        Else
            Dim 前半 As Double = 数式x(mws.前半)
            Dim 後半 As Double = 数式項(mws.後半)
            Select Case mws.区切記号
                Case "*"
                    Return 前半 * 後半
                Case "/"
                    Return 前半 / 後半
            End Select
        End If
    End Function
    Private Function 数式項(b式 As String) As Double
        Debug.Print("数式項=" & b式)
        ' Only the first character picks the case. A leading digit means a number read by Val,
        ' which stops at the first non-numeric character.
        Dim s0 As String = Left(b式, 1)
        If s0 >= "0" AndAlso s0 <= "9" Then
            Debug.Print("数式項 val =" & Val(b式))
            Return Val(b式)
        ElseIf s0 = "(" Then
            ' A "(N)" marker: Val of the text after "(" reads N, and the saved group is evaluated
            ' as a full arithmetic expression.
            Dim ix As Integer = Val(Mid(b式, 2))
            Debug.Print("(ix=" & ix)
            Debug.Print("括弧内保存(ix)=" & 括弧内保存(ix))
            Return 数式(括弧内保存(ix))
        Else
            ' Anything else, such as a variable or a dot chain, is evaluated as a text term and
            ' converted with Val, so non-numeric text counts as 0.
            Return Val(文字列項演算(b式))
        End If
    End Function

    ''' <summary>
    ''' Decides whether a table row or column selector is arithmetic. Leading whitespace is ignored,
    ''' and a digit, sign, "(" or "#" selects arithmetic.
    ''' </summary>
    Private Function Is数式(式 As String) As Boolean
        Dim c As Char = Left(式.TrimStart, 1)
        Select Case c
            Case "0" To "9", "-", "+", "("
                Return True
            Case "#"
                Return True
        End Select
        Return False
    End Function
    ''' <summary>
    ''' The result is an Integer, so fractions are rounded to even. "7/2" gives 3.5 and becomes 4,
    ''' while "2.5" becomes 2. An empty string gives 0.
    ''' </summary>
    Private Function 計算(b式 As String) As Integer
        If IsNumeric(b式) Then Return b式
        If b式 = "" Then Return 0
        Return 数式(b式)
    End Function

    ''' <summary>
    ''' ":" returns the rest verbatim with no literal or bracket handling. "#" evaluates the rest as
    ''' arithmetic. Other text goes through separation and term evaluation.
    ''' </summary>
    Public Function 文字列式(式 As String) As String
        Select Case Left(式, 1)
            Case ":"
                Return Mid(式, 2)
            Case "#"
                Return 数式計算(Mid(式, 2))
            Case Else
        End Select

        Dim 定字列分離式 = 定字列と括弧内の分離(式)

        Return 文字列式解析(定字列分離式)
    End Function

    ''' <summary>
    ''' Literals are extracted before brackets, so parentheses inside quotes are never treated as
    ''' groups. Both tables are reset here, so markers from an earlier call no longer apply.
    ''' </summary>
    Private Function 定字列と括弧内の分離(式) As String
        Dim 定字列分離式 = 定字列の分離(式)
        括弧内保存ix = 0
        括弧内保存.Clear()

        Dim 括弧内分離式 = 括弧内を分離(定字列分離式)

        Return 括弧内分離式
    End Function

    Public Function 文字列式解析(b式 As String) As String
        Dim sb As New StringBuilder
        ' Each ";"-separated term is trimmed and evaluated on its own, and the results are joined
        ' with nothing between them. "'0 ;x" gives literal 0 followed by the value of x.
        Dim xs As String() = Split(b式, ";")
        For Each x As String In xs
            sb.Append(文字列項演算(x.Trim))
        Next
        Return sb.ToString
    End Function
    Private Function 文字列項演算(文字列項 As String) As String
        If 文字列項 = "" Then Return ""
        ' Splitting at "." is safe for literals and arguments because they are already markers. A
        ' number with a decimal point is split too, and 値加工 rejoins it.
        Dim Align_xs As String() = Split(文字列項, ".")

        Dim 値 As String = ""
        For ix As Integer = 0 To Align_xs.Length - 1
            Dim 関数名 As String = ""
            Dim x = Align_xs(ix)
            ' An element ending in ")" is a call. The text before the separator is the name, and
            ' Val of the rest reads the marker index, so "left(2)" gives name "left" and group 2.
            If B_Right(x, 1) = ")" Then
                Dim sp As New Split2(x, "(")
                If sp.区切りが在った = False Then
                    Return 文法違反(x)
                End If
                括弧有り = True

                関数名 = sp.前半().Trim
                Dim hix As Integer = Val(sp.後半)
                Dim 括弧内 As String = 括弧内保存(hix)
                ' A bare bracket with no name is evaluated as a text expression and then converted
                ' to Integer through 計算. The rest of the chain then transforms that value.
                If 関数名 = "" Then 値 = 計算(文字列式解析(括弧内)).ToString : Continue For

                引値s = Split括弧skip(括弧内)
                引値数 = 引値s.Count
            Else
                括弧有り = False
                関数名 = x
                引値数 = 0
            End If
            ' The first element produces the starting value, and each later element receives the
            ' previous value. "x.trim.upper" reads x, trims it, then upper-cases it.
            If ix = 0 Then
                値 = 値取得(関数名)
            Else
                値 = 値加工(値, 関数名)
            End If

            ' The chain ends as soon as 中断指示 is set, returning empty.
            If 中断指示 Then Return ""
        Next
        Return 値
    End Function
    Private Function 値取得(取得指令 As String) As String
        ' The first character chooses the source and t is the rest. "'3" reads 定字列s(3), "?now"
        ' asks the runtime environment and ">name" calls a host function.
        Dim t = Mid(取得指令, 2)
        Select Case Left(取得指令, 1)
            Case "'"
                Return 定字列s(Val(t))
            Case "\"
                Return 特殊文字(t)
            Case "?"
                Return 実行環境参照値(t)
            Case ">"
                Return 関文参照(t)
            Case Else
                ' With brackets, a bare name is a host function call. Without brackets, numeric
                ' text is returned as is and any other name is a variable lookup.
                If 括弧有り Then
                    Return 関文参照(取得指令)
                ElseIf IsNumeric(取得指令) Then
                    Return 取得指令
                Else
                    Return 環境.変値参照(取得指令)
                End If
        End Select
    End Function

    ''' <summary>
    ''' Each raw argument is evaluated as a text expression before the host function is called, so
    ''' arguments can be literals, variables or chains.
    ''' </summary>
    Private Function 関文参照(関文名 As String) As String
        Dim xs1 As New List(Of String)
        For Each x In 引値s
            xs1.Add(文字列式解析(x))
        Next
        Return 環境.関文参照(関文名, xs1)
    End Function
    Private Function Fix処理(変身文字列 As String) As String
        Return 変身.具体化(変身文字列)
    End Function

    Private Function 実行環境参照値(取得指令) As String
        Dim 指令 As String = 取得指令
        指令 = 指令.ToLower
        ' Keywords are matched lower-cased, and the argument count decides which set is consulted.
        ' Two or more arguments, like any unknown keyword, end in 文法違反.
        Select Case 引値数
            Case 0
                ' An underscore splits a category from its parameter, as in "folder_desktop" or
                ' "window_max".
                Dim sp As New Split2(指令, "_")
                If sp.区切りが在った Then
                    Dim sub指令 As String = sp.後半()
                    Select Case sp.前半()
                        Case "folder"
                            Return SpecialFolder(sub指令)
                        Case "window"
                            Return Window(sub指令)
                    End Select
                Else
                    Select Case 指令
                        Case "row" : Return 環境.RowData
                        Case "rowno" : Return 環境.RowNo
                        ' selectfile asks for the selected item at index 0 and selectfiles for all
                        ' selected paths. clipfile and clipfiles map to 0 and -1 the same way.
                        Case "selectfile" : Return Explorerの情報("0")
                        Case "selectfiles" : Return Explorerの情報("")
                        Case "clip" : Return ClipText()
                        Case "clipfile" : Return ClipFiles(0)
                        Case "clipfiles" : Return ClipFiles(-1)
                        Case "windows" : Return Windows判定()
                        Case "class" : Return GetClassName(環境.hWnd)
                        Case "title" : Return GetWindowText(環境.hWnd)
                        Case "processname" : Return ProcessNameを取得する(環境.hWnd)
                        Case "now" : Return Now.ToString
                        Case "exname" : Return 環境.実行名
                        Case Else
                    End Select
                End If
            Case 1
                ' The single argument is evaluated before use. "?now('yyyyMMdd')" formats the
                ' current time and "?env('PATH')" reads an environment variable.
                Dim v As String = 文字列式解析(引値s(0))
                Select Case 指令
                    Case "now"
                        Return 日付toString(Now, v)
                    Case "mousepoint"
                        Return MousePoint(v)
                    Case "env"
                        Return 環境変数(v)
                    Case Else

                End Select
        End Select
        Return 文法違反(取得指令)

    End Function
    ''' <summary>
    ''' Command names are matched lower-cased. t and t2 are the raw first two arguments, and each
    ''' command evaluates them itself: as text through 文字列式解析 or as an Integer through 計算.
    ''' </summary>
    Private Function 値加工(値 As String, 加工指令 As String) As String
        Dim 指令 As String = 加工指令.ToLower
        Dim t As String = ""
        Dim t2 As String = ""
        If 引値数 > 0 Then t = 引値s(0)
        If 引値数 > 1 Then t2 = 引値s(1)
        Dim ans As String

        ' An exception thrown by any command becomes 例外停止 with its message instead of propagating.
        Try
            Select Case 指令
                Case "contains" : ans = Contains演算(値, 文字列式解析(t))
                Case "not" : ans = Not演算(値)
                Case "len" : ans = 値.Length
                Case "left" : ans = Left(値, 計算(t))
                Case "right" : ans = B_Right(値, 計算(t))
                Case "mid"
                    Select Case 引値数
                        Case 1 : ans = Mid(値, 計算(t))
                        Case 2 : ans = Mid(値, 計算(t), 計算(t2))
                    End Select
                Case "indexof"
                    Select Case 引値数
                        Case 1 : ans = 値.IndexOf(文字列式解析(t))
                        Case 2 : ans = 値.IndexOf(文字列式解析(t), 計算(t2))
                    End Select
                Case "indexofany" : ans = 値.IndexOfAny(文字列式解析(t), 計算(t2))
                Case "trim" : ans = 値.Trim
                Case "trimstart" : ans = 値.TrimStart
                Case "trimend" : ans = 値.TrimEnd
                Case "format" : ans = Format(値, 文字列式解析(t))

                Case "lower" : ans = 値.ToLower
                Case "upper" : ans = 値.ToUpper
                Case "proper" : ans = StrConv(値, VbStrConv.ProperCase)
                Case "wide" : ans = StrConv(値, VbStrConv.Wide)
                Case "narrow" : ans = StrConv(値, VbStrConv.Narrow)
                Case "katakana" : ans = StrConv(値, VbStrConv.Katakana)
                Case "hiragana" : ans = StrConv(値, VbStrConv.Hiragana)
                Case "html" : ans = Html文字参照変換(値)
                Case "fix" : ans = Fix処理(値)
                Case "dic" : ans = Dic(値, 文字列式解析(t))
                Case "table" : ans = 変値Table参照(値, t, t2)
                Case "directoryname" : ans = System.IO.Path.GetDirectoryName(値)
                Case "filename" : ans = System.IO.Path.GetFileName(値)
                Case "extension" : ans = System.IO.Path.GetExtension(値)
                Case "mainfilename" : ans = System.IO.Path.GetFileNameWithoutExtension(値)
                Case "read" : ans = ReadRtn(値, t)
                Case "imageinfo" : ans = ImageInfo(値)
                Case "lastwritetime", "更新日" : ans = Get更新日(値)
                Case "creationtime", "作成日" : ans = Get作成日(値)
                Case "volumelabeltodriveletter" : ans = ボリューム名からドライブ番号(値)



                Case Else
                    ' Unknown commands are rejoined with the value. A decimal such as "1.5" was
                    ' split into "1" and "5" by 文字列項演算; "1" & "." & "5" is numeric again, so it is
                    ' returned.
                    Dim 総指令 As String = 値 & "." & 加工指令
                    If IsNumeric(総指令) Then Return 総指令
                    Return 文法違反(総指令)
            End Select
        Catch ex As Exception
            Return 例外停止(ex.Message)
        End Try
        Return ans
    End Function
    ''' <summary>
    ''' An empty encoding name reads the file as UTF-8; otherwise the name is resolved by Getエンコード.
    ''' </summary>
    Private Function ReadRtn(FilePath As String, encode As String) As String
        If encode = "" Then
            Return TextRead(FilePath, System.Text.Encoding.UTF8)
        End If
        Return TextRead(FilePath, Getエンコード(encode))
    End Function
    ''' <summary>
    ''' text is read as CRLF-separated lines of key, tab, value, and the value of the first line
    ''' whose key equals key is returned, or empty if none matches. Key "b" on lines "a&lt;tab&gt;1"
    ''' and "b&lt;tab&gt;2" gives "2".
    ''' </summary>
    Private Function Dic(text As String, key As String) As String
        Dim xs = Split(text, vbCrLf)
        For Each x In xs
            Dim sp As New Split2(x, Chr(9))
            If sp.前半() = key Then
                Return sp.後半()
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Inverts the "1"/"0" truth values used by comparisons; any other input yields empty.
    ''' </summary>
    Private Function Not演算(s As String) As String
        Select Case s
            Case "1" : Return "0"
            Case "0" : Return "1"
        End Select
        Return ""
    End Function
    Private Function Contains演算(対象文字列 As String, 含有するか調査する文字列 As String) As String
        Return BoolToString(対象文字列.Contains(含有するか調査する文字列))
    End Function
    Private Function BoolToString(b As Boolean) As String
        Return If(b, "1", "0")
    End Function

    ''' <summary>
    ''' Each character after the backslash is an escape: n for CRLF, t for tab, q for a double quote
    ''' and s for a space. Other characters pass through, so "\nt" yields CRLF then tab.
    ''' </summary>
    Private Function 特殊文字(s As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In s
            Dim ch As String = ""
            Select Case c
                Case "n"c : ch = vbCrLf
                Case "t"c : ch = Chr(9)
                Case "q"c : ch = Chr(34)
                Case "s"c : ch = " "
                Case Else : ch = c
            End Select
            sb.Append(ch)
        Next
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Numbers are tried before dates, so text that is both numeric and date-like is formatted as a
    ''' number.
    ''' </summary>
    Private Function Format(値 As String, 書式 As String) As String
        Try
            If IsNumeric(値) Then Return CDbl(値).ToString(書式)
            If IsDate(値) Then Return CDate(値).ToString(書式)
            Return 文法違反(書式 & "ErrorTarget:" & 値)
        Catch ex As Exception
            Return 中断(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' The value is parsed as tab-separated data, and the cell is picked by two selectors. Each
    ''' selector is either an arithmetic index or a key searched in the rows or columns.
    ''' </summary>
    Private Function 変値Table参照(tsvdata As String, 行指定 As String, 列指定 As String) As String
        Dim tsvd As New C_tsvData(tsvdata)
        Dim 行index = GetTableIndex(行指定, tsvd, True)
        Dim 列index = GetTableIndex(列指定, tsvd, False)
        Return tsvd.Item(行index, 列index)
    End Function
    Private Function GetTableIndex(指定 As String, tsvd As C_tsvData, is行 As Boolean) As Integer
        ' A leading "#" forces arithmetic, so "#1+1" gives index 2.
        If Left(指定, 1) = "#" Then
            Return 計算(Mid(指定, 2))
        ElseIf [Is数式](指定) Then
            Return 計算(指定)
        Else
            ' Other selectors are evaluated as text and looked up as a key: in rows when is行 is
            ' true, in columns otherwise.
            Dim key As String = 文字列式解析(指定)
            If is行 Then
                Return tsvd.Search行index(key, 0)
            End If
            Return tsvd.Search列index(key, 0)
        End If
    End Function

    Private Function 文字列項演算() As String
        Return ""
    End Function

    ''' <summary>
    ''' Replaces each quoted span with "'N " and records its contents. The trailing space ends the
    ''' number so following text cannot merge into it. "'ab'.len;[c]" becomes "'0 .len;'1 " with
    ''' 定字列s holding ab and c.
    ''' </summary>
    Private Function 定字列の分離(文字列式 As String) As String
        If IsNothing(文字列式) Then Return ""
        定字列s.Clear()

        Dim sb As New StringBuilder
        Dim ix As Integer = 0
        Dim p As Integer = 0
        While p < 文字列式.Length
            Dim c = 文字列式(p)
            Select Case c
                Case """"c, "'"c, "["c
                    Dim end_c = c
                    ' Double and single quotes close with the same character, while "[" closes
                    ' with "]".
                    If c = "[" Then end_c = "]"c
                    Dim s = Get範囲内文字列(文字列式, p + 1, end_c)
                    定字列s.Add(s)
                    sb.Append("'" & ix & " ")
                    ix += 1
                    ' Skips the opening delimiter, the contents and the closing delimiter.
                    p = p + 1 + s.Length + 1
                Case Else
                    sb.Append(c)
                    p += 1
            End Select
        End While
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Inner groups are stored before their enclosing group, so they get lower indices. "f(g(x))"
    ''' stores "x" at 0 and "g(0)" at 1, and returns "f(1)".
    ''' </summary>
    Private Function 括弧内を分離(文字列式) As String
        Dim sb As New StringBuilder
        Dim p As Integer = 0
        While p < 文字列式.Length
            Dim c As Char = 文字列式(p)
            Select Case c
                Case "("c
                    Dim s = Get括弧範囲内文字列(文字列式, p + 1)
                    括弧内保存.Add(括弧内を分離(s))
                    sb.Append("(" & 括弧内保存ix & ")")
                    括弧内保存ix += 1
                    ' Moves past the group and both parentheses.
                    p = p + 1 + s.Length + 1
                Case Else
                    sb.Append(c)
                    p += 1
            End Select
        End While
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Scans from just after an opening parenthesis, skipping whole nested groups, and returns the
    ''' text up to the matching ")". Starting after the first "(" of "(a(b)c)", it returns "a(b)c".
    ''' </summary>
    Public Function Get括弧範囲内文字列(文字列 As String, p As Integer) As String
        Dim sp As Integer = p
        While p < 文字列.Length
            Select Case 文字列.Substring(p, 1)
                Case "("
                    Dim s = Get括弧範囲内文字列(文字列, p + 1)
                    p = p + 1 + s.Length + 1
                Case ")"
                    Return 文字列.Substring(sp, p - sp)
                Case Else
                    p += 1
            End Select
        End While
        Return 文法違反(" ) Is Not Found")
    End Function

    ''' <summary>
    ''' Splits at commas outside parentheses, so "a,(0),b" gives a, (0) and b. The last piece is
    ''' always added, so an empty string yields one empty item.
    ''' </summary>
    Public Function Split括弧skip(文字列 As String) As List(Of String)
        Dim 戻り値 As New List(Of String)
        Dim sp As Integer = 0
        For ix As Integer = 0 To 文字列.Length - 1
            Select Case 文字列.Substring(ix, 1)
                Case ","
                    戻り値.Add(文字列.Substring(sp, ix - sp))
                    sp = ix + 1
                ' ix moves onto the group's ")", so the loop's increment steps past it and commas
                ' inside the group are not split points.
                Case "("
                    ix += 1
                    Dim s = Get括弧範囲内文字列(文字列, ix)
                    ix += Len(s)
            End Select
        Next
        戻り値.Add(文字列.Substring(sp))
        Return 戻り値
    End Function
    Private Function 環境変数(名 As String) As String
        Return Environment.GetEnvironmentVariable(名)
    End Function

    ''' <summary>
    ''' Only "max" is known. It reports "1" when the window PBK_hWnd is maximised and "0" otherwise.
    ''' </summary>
    Private Function Window(調査種別 As String) As String
        Select Case 調査種別.ToLower
            Case "max"
                If IsZoomed(PBK_hWnd) Then Return "1" Else Return "0"
            Case Else
                Return 文法違反("window_" & 調査種別)
        End Select

    End Function
    Private Function ClipText() As String
        If Clipboard.ContainsText Then Return Clipboard.GetText
        Return ""
    End Function
    ''' <summary>
    ''' -1 joins every file path with CRLF. Other values select one path by index, and an index at
    ''' or past the end gives empty.
    ''' </summary>
    Private Function ClipFiles(指示 As Integer) As String
        If Clipboard.ContainsFileDropList Then
            Dim xs = Clipboard.GetFileDropList()
            Select Case xs.Count
                Case 0 : Return ""
            End Select
            Select Case 指示
                Case -1
                    Dim sb As New StringBuilder
                    For ix = 0 To xs.Count - 1
                        Dim x = xs(ix)
                        If ix > 0 Then sb.Append(vbCrLf)
                        sb.Append(x)
                    Next
                    Return sb.ToString
            End Select
            If 指示 < xs.Count Then Return xs(指示)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Finds the open shell window whose handle equals PBK_hWnd. "D" returns its folder, "" returns
    ''' all selected paths joined by CRLF, and numeric text returns the selected item at that index.
    ''' Only the first matching window is used, and empty is returned when none matches.
    ''' </summary>
    Function Explorerの情報(指定 As String) As String
        Dim dirList As String = ""
        Dim objShellApp As New Shell32.Shell

        Dim objShellWins As SHDocVw.ShellWindows

        objShellWins = objShellApp.Windows
        Dim objInternetExplorer As SHDocVw.WebBrowser, objSelectedItems
        Dim 探す窓 As IntPtr = PBK_hWnd
        For Each objInternetExplorer In objShellWins
            If IsNothing(objInternetExplorer) = False AndAlso objInternetExplorer.HWND = 探す窓 Then
                Dim folder As String = objInternetExplorer.LocationName
                ' When the window has no location name, the folder comes from the local path of
                ' its location URL.
                If folder = "" Then
                    Dim href As String = objInternetExplorer.LocationURL
                    If href <> "" Then
                        Dim uri As New Uri(href)
                        folder = uri.LocalPath
                    End If
                End If

                If 指定 = "D" Then
                    dirList = folder
                    Exit For
                End If

                Dim doc = objInternetExplorer.Document
                objSelectedItems = doc.SelectedItems
                Select Case 指定
                    Case ""
                        Dim sb As New StringBuilder
                        For intCounter As Integer = 0 To objSelectedItems.count - 1
                            Dim o = objSelectedItems.item(intCounter)
                            If intCounter > 0 Then Call sb.Append(vbCrLf)
                            sb.Append(o.path)
                        Next
                        dirList = sb.ToString
                    Case Else
                        Dim s_ix As Integer = Val(指定)
                        If objSelectedItems.count > 0 And objSelectedItems.count > s_ix Then
                            Dim selectitem = objSelectedItems.item(s_ix)
                            If IsNothing(selectitem) = False Then
                                dirList = selectitem.path
                            End If
                        End If
                End Select
                Exit For
            End If
        Next
        objShellWins = Nothing : objInternetExplorer = Nothing
        Return dirList
    End Function


    ''' <summary>
    ''' The argument picks X or Y, case-insensitive; any other argument returns both as "x,y".
    ''' </summary>
    Private Function MousePoint(引値 As String) As String
        Dim マウス位置 = Cursor.Position
        Select Case 引値.ToUpper
            Case "X"
                Return マウス位置.X.ToString
            Case "Y"
                Return マウス位置.Y.ToString

        End Select
        Return マウス位置.X & "," & マウス位置.Y
    End Function
    Private Function 日付toString(日付 As Date, fmt As String) As String
        ' Dates earlier than the cutoff in the code return empty, and an empty format falls back
        ' to a default date-time pattern.
        If 日付 < CDate("1000/01/01") Then Return ""
        If fmt = "" Then fmt = "yyyy/MM/dd HH:mm:ss"
        ' A "和暦" marker anywhere in the format is removed, and the rest is applied with the
        ' Japanese calendar, so year specifiers count era years.
        If InStr(fmt, "和暦") > 0 Then
            fmt = fmt.Replace("和暦", "")
            Return ToString和暦(日付, fmt)
        End If
        Return 日付.ToString(fmt)
    End Function

    Private Function ToString和暦(日付 As Date, fmt As String) As String
        Dim td As Globalization.DateTimeFormatInfo = New Globalization.CultureInfo("ja-JP").DateTimeFormat
        td.Calendar = New Globalization.JapaneseCalendar

        Return 日付.ToString(fmt, td)
    End Function

    ''' <summary>
    ''' Escapes the five HTML-special characters as named references. Circled numbers, roman
    ''' numerals and the listed platform-dependent symbols become numeric character references, and
    ''' all other characters are copied unchanged.
    ''' </summary>
    Function Html文字参照変換(text As String) As String

        Dim result, c As String
        Dim sb As New StringBuilder
        For i As Integer = 0 To Len(text) - 1
            c = text.Substring(i, 1)
            result = c
            Select Case c
                Case """"
                    result = "&quot;"
                Case "'"
                    result = "&apos;"
                Case "&"
                    result = "&amp;"
                Case "<"
                    result = "&lt;"
                Case ">"
                    result = "&gt;"
                Case "①" To "⑳"
                    result = 機種依存文字置換(c)
                Case "ⅰ" To "ⅹ"
                    result = 機種依存文字置換(c)
                Case "Ⅰ" To "Ⅹ"
                    result = 機種依存文字置換(c)
                Case Else
                    Const kisyu As String = "㍉㌔㌢㍍㌘㌧㌃㌶㍑㍗㌍㌦㌣㌫㍊㌻㎜㎝㎞㎎㎏㏄㎡㍻〝〟№㏍℡㊤㊥㊦㊧㊨㈱㈲㈹㍾㍽㍼≒≡∫∮∑√⊥∠∟⊿∵∩∪"
                    If kisyu.IndexOf(c) >= 0 Then
                        result = 機種依存文字置換(c)
                    End If
            End Select
            sb.Append(result)
        Next
        Return sb.ToString
    End Function

    Function 機種依存文字置換(対象文字 As String) As String
        Dim 文字コード As Integer = AscW(対象文字)
        ' Adds 65536 to negative codes so the reference always shows the unsigned code point; "①"
        ' gives "&#9312;".
        If 文字コード < 0 Then 文字コード += 65536
        Return "&#" & 文字コード & ";"
    End Function

    ''' <summary>
    ''' Maps major 5 to "XP", 6.1 to "7", and 6.2 or 6.3 to "8". Any other version, including 6.0,
    ''' returns just the major number.
    ''' </summary>
    Private Function Windows判定() As String
        Dim os As OperatingSystem = Environment.OSVersion

        Select Case os.Version.Major
            Case 5
                Return "XP"
            Case 6
                Select Case os.Version.Minor
                    Case 1
                        Return "7"
                    Case 2, 3
                        Return "8"
                End Select
        End Select
        Return os.Version.Major.ToString

    End Function
    ''' <summary>
    ''' 特殊フォルダパスを戻す
    ''' </summary>
    Private Function SpecialFolder(path種別 As String) As String
        ' "application" and "settings" return their paths directly. The other names map to an
        ' Environment.SpecialFolder value resolved by GetFolderPath, and unknown names give 文法違反.
        Dim ans As Integer = -1
        Select Case path種別.ToLower
            Case "application" : Return My.Application.Info.DirectoryPath
            Case "settings" : Return SettingsFolder
            Case "desktop" : ans = Environment.SpecialFolder.Desktop
            Case "startup" : ans = Environment.SpecialFolder.Startup
            Case "favorites" : ans = Environment.SpecialFolder.Favorites
            Case "mydocuments" : ans = Environment.SpecialFolder.MyDocuments
            Case "mymusic" : ans = Environment.SpecialFolder.MyMusic
            Case "mypictures" : ans = Environment.SpecialFolder.MyPictures
            Case "sendto" : ans = Environment.SpecialFolder.SendTo
            Case "recent" : ans = Environment.SpecialFolder.Recent
            Case Else : Return 文法違反(path種別)
        End Select
        Return Environment.GetFolderPath(ans)
    End Function


    ''' <summary>
    ''' Lists the files directly in folder, with each path followed by CRLF.
    ''' </summary>
    Private Function GetFiles(folder As String) As String
        Try
            Dim xs = IO.Directory.GetFiles(folder)

            Dim sb As New StringBuilder
            For Each f In xs
                sb.Append(f & vbCrLf)
            Next
            Return sb.ToString
        Catch ex As Exception
            中断(ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Reads with the encoding configured in the host.
    ''' </summary>
    Private Function ReadText(path As String) As String
        Return TextRead(path, 環境.Encode)

    End Function
    Private Function Get更新日(path As String) As String
        Return IO.File.GetLastWriteTime(path).ToString
    End Function
    Private Function Get作成日(path As String) As String
        Return IO.File.GetCreationTime(path).ToString
    End Function
    ''' <summary>
    ''' Returns width and height as tab-separated lines. If the file cannot be loaded as a bitmap,
    ''' the exception is ignored and the result is empty.
    ''' </summary>
    Private Function ImageInfo(path As String) As String

        ' 写真の情報は簡易的な取得とする、MakerNoteでの利用は独自バイナリーなので解析仕切れないものが多い

        Dim sb As New StringBuilder
        Try
            Using bmp As Bitmap = New Bitmap(path)
                sb.Append("width" & Chr(9) & bmp.Width.ToString & vbCrLf)
                sb.Append("height" & Chr(9) & bmp.Height.ToString & vbCrLf)
            End Using
        Catch ex As Exception

        End Try

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Returns the variable's value when numeric, and "0" otherwise.
    ''' </summary>
    Private Function GetValueString(変数名 As Object) As String
        Dim s = 環境.変値参照(変数名)
        If IsNumeric(s) Then Return s
        Return "0"
    End Function
    ''' <summary>
    ''' Checks for full-width digits only, not ASCII ones.
    ''' </summary>
    Private Function Is数字(c As Char) As Boolean
        Return c >= "０"c AndAlso c <= "９"c
    End Function
End Class
