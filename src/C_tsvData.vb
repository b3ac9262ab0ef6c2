''' <summary>
''' Parses tab-separated text, one record per CRLF-terminated line, into an array of per-row cell
''' lists, then answers lookups by position or by exact match. For example, "a" Tab "b" CRLF "c"
''' gives rows ["a","b"] and ["c"]. A trailing CRLF adds a final row holding one empty cell. Item
''' returns "" for any negative or out-of-range index. Search行index skips rows too short to have the
''' column. Both searches return the first match or -1.
''' </summary>
Class C_tsvData
    '１レコード１行、タブ区切り、改行記号は crlf 0xd 0xa

    Dim 行s() As List(Of String)

    Public Sub New(ByVal tdata As String)
        Dim rows() As String = Split(tdata, vbCrLf)
        ReDim 行s(rows.Length - 1)
        For r As Integer = 0 To rows.Length - 1
            Dim cc() As String = Split(rows(r), vbTab)
            行s(r) = New List(Of String)
            For Each c1 In cc
                行s(r).Add(c1)
            Next
        Next
    End Sub

    Private Function Quotsの内側(ByVal s As String) As String
        If Left(s, 1) = ControlChars.Quote Then
            If Right(s, 1) = ControlChars.Quote Then
                Return Mid(s, 2, Len(s) - 2)
            End If
        End If
        Return s
    End Function

    Public Function Item(ByVal 行 As Integer, ByVal 列 As Integer) As String
        If 行 >= 0 And 列 >= 0 Then
            If 行 < 行s.Length Then
                If 列 < 行s(行).Count Then
                    Return 行s(行)(列)
                End If
            End If
        End If
        Return ""
    End Function

    Public Function Search行index(ByVal 検索文字列 As String, ByVal 列 As Integer) As Integer
        For r As Integer = 0 To 行s.Length - 1
            If 行s(r).Count > 列 Then
                If 行s(r)(列) = 検索文字列 Then
                    Return r
                End If
            End If
        Next
        Return -1
    End Function

    Public Function Search列index(ByVal 検索文字列 As String, ByVal 行 As Integer) As Integer
        For c As Integer = 0 To 行s(行).Count - 1
            If 行s(行)(c) = 検索文字列 Then
                Return c
            End If
        Next
        Return -1
    End Function

End Class
