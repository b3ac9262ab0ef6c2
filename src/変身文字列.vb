''' <summary>
''' Expands each bracketed span of a string through the Class式 given to the constructor, and copies
''' all other text unchanged. 具体化 drives the nested ClassChgText: 括弧検索 copies the text up to the
''' next "[" and isolates the bracket contents, 文法解析 turns those contents into replacement text, and
''' 置換 appends it. The shared 中断指示 flag is checked after each span, so one expansion can abort the
''' whole result.
''' </summary>
Public Class 変身文字列
    Dim 式 As Class式
    Public Sub New(c As Class式)
        式 = c
    End Sub
    ''' <summary>
    ''' 文字列を [式] を解釈・具体化する
    ''' </summary>
    Public Function 具体化(変換指定文字列 As String) As String
        If 変換指定文字列 = "" Then Return ""
        Dim C As New ClassChgText(変換指定文字列)
        While C.括弧検索()
            Dim str As String = 文法解析(C.括弧内)
            ' Once 中断指示 is set, the output built so far is discarded and "" is returned.
            If 中断指示 Then
                If ErrorLog <> "" Then LogPrint("中断表記: [" & C.括弧内 & "]")
                Return "" ' 中止した時は 空文字列を返す
            End If
            C.置換(str)
        End While
        Return C.ToString()
    End Function
    Private Function 文法解析(括弧内 As String) As String
        ' For the contents "=a " this gives cmd "=" and 式内容 "a"; only "=" is expanded.
        Dim 式内容 As String = Mid(括弧内, 2).TrimEnd
        Dim cmd As String = Left(括弧内, 1)
        Select Case cmd
            Case "="
                Return 式.文字列式(式内容)

        End Select
        ' Other commands pass through with their brackets put back.
        Return "[" & 括弧内 & "]"
    End Function
    Private Class ClassChgText
        Dim Text As String
        Dim P As Integer
        Dim PE As Integer ' pointEnd
        Dim PS As Integer '　Pointstart
        Dim OS As New System.Text.StringBuilder
        Public 括弧内 As String
        Sub New(置換対象文字列 As String)
            P = 0
            Text = 置換対象文字列
            PE = Len(Text) - 1
        End Sub
        Function 括弧検索() As Boolean
            Dim t As Integer = Text.IndexOf("[", P)
            If t < 0 Then
                OS.Append(Text.Substring(P))
                P = PE + 1
                Return False
            End If
            OS.Append(Text.Substring(P, t - P))
            P = t
            PS = t
            ' On an unmatched bracket or quote, scanning stops, and the text from this "[" onward
            ' is never appended.
            If ToKE() = False Then Return False
            ' Steps past the "]": for "a[=x]b", PS=1 and the "]" is at 4, so P=5 and the contents
            ' are Substring(2, 2) = "=x".
            P += 1
            括弧内 = Text.Substring(PS + 1, P - PS - 2)
            Return True
        End Function
        Private Function ToKE() As Boolean
            Do
                P += 1
                If P > PE Then ' 見つからなかった
                    Dim i As Integer = Text.IndexOf(vbCrLf, PS)
                    If i >= 0 Then
                        括弧内 = Text.Substring(PS + 1, i - PS - 1)
                    Else
                        括弧内 = Text.Substring(PS + 1) ' 行末まで
                    End If
                    文法違反("対応する ] 括弧が無い")
                    Return False
                End If
                Select Case Text.Substring(P, 1)
                    Case """" ' 非内容変身を飛ばす
                        If SkipToQT() = False Then Return False
                    ' A nested bracket is matched by recursion, so "[=f[x]]" ends at the last "]".
                    Case "[" ' カッコの開始を見つけたらToKEを再帰呼び出し
                        If ToKE() = False Then Return False
                    Case "]" ' 終えた時,括弧内を得る
                        Return True
                End Select
            Loop
        End Function
        Private Function SkipToQT() As Boolean
            ' Brackets inside quotes are ignored; P lands on the closing quote and the loop steps
            ' past it.
            Dim i As Integer = Text.IndexOf(""""c, P + 1)
            If i < 0 Then
                文法違反("対応する引用符が無い")
                P = PE
                Return False
            End If
            P = i
            Return True
        End Function
        Sub 置換(ChgText As String)
            OS.Append(ChgText)
        End Sub
        Sub NoChg()
            OS.Append(Mid(Text, PS, P - PS))
        End Sub
        Public Overrides Function ToString() As String
            Return OS.ToString()
        End Function
        Function Point() As Integer
            Return PS
        End Function
    End Class
End Class
