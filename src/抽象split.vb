' Splits a string on a delimiter, a comma by default, but keeps any delimiter inside square
' brackets (nested or not) within one piece. It also records for each piece whether that piece
' contained a "[". Count, Item and 抽象表現有 read those two parallel lists.
Option Explicit On
Imports System.Collections.Generic

Public Class 抽象split
    Private p As Integer   '走査指数
    Private txt As String '文字列
    Private pe As Integer
    Private 分離単語s As New List(Of String)
    Private 抽象表現s As New List(Of Boolean)

    Sub New(文字列 As String, Optional 区切り記号 As String = ",")
        txt = 文字列
        pe = Len(文字列)
        Dim 括弧有り As Boolean = False
        p = 1
        If txt = "" Then Exit Sub
        Dim s As Integer = 1
        Do
            ' The last piece runs from s to the end, so "a," yields "a" and "". The string
            ' "a,[b,c],d" yields "a", "[b,c]" and "d", with only the middle piece flagged.
            If p > pe Then '終わり
                抽象表現s.Add(括弧有り)
                分離単語s.Add(Mid(txt, s, p - s))
                Exit Do
            End If
            Select Case Mid(txt, p, 1)
                Case "["
                    括弧有り = True
                    p += 1
                    ToEndKako()
                Case 区切り記号
                    抽象表現s.Add(括弧有り)
                    分離単語s.Add(Mid(txt, s, p - s))
                    括弧有り = False
                    s = p + 1
            End Select
            p += 1 '走査開始
        Loop
    End Sub

    Public Function Count() As Integer
        Return 分離単語s.Count
    End Function
    Public Function Item(i As Integer) As String
        ' An index outside the list returns "" rather than throwing.
        If i >= 分離単語s.Count Then Return ""
        If i < 0 Then Return ""
        Return 分離単語s.Item(i)
    End Function
    Public Function 抽象表現有(i As Integer) As Boolean
        If 分離単語s.Count > i Then Return 抽象表現s.Item(i)
        Return False
    End Function
    Private Sub ToEndKako() ' [] という感じで消化する
        ' m counts nested "[" so that only the "]" closing the outer bracket stops the skip, which
        ' leaves p on that "]".
        Dim m As Integer = 0
        Do
            If p > pe Then Exit Sub
            Select Case Mid(txt, p, 1)
                Case "]"
                    If m = 0 Then Exit Sub
                    m -= 1
                Case "["
                    m += 1
            End Select
            p += 1
        Loop
    End Sub
End Class
