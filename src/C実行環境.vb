' Holds the state of one run: variables, registered functions, a return value and a window handle.
' 関文追加登録 stores a function header and body. 関文参照 later binds arguments in the environment of a new
' C実行, runs the body there and reads back that environment's ReturnValue. Load and Save persist
' named variables as UTF-8 files.
Imports System.Text

Public Class C実行環境

    Public 変値辞書 As New Dictionary(Of String, String)

    Public RowData As String
    Public RowNo As Integer

    Public 関文辞書 As New Dictionary(Of String, 関文内容)
    Structure 関文内容
        Public 引字列 As String
        Public 実行文章 As String
    End Structure

    Public ReturnValue As String

    Public Encode As Encoding = Encoding.UTF8


    Public hWnd As IntPtr
    Public 実行名 As String

    Sub New(ByVal h As IntPtr, ByVal s実行名 As String)
        hWnd = h
        実行名 = s実行名
    End Sub

    Sub 変値代入(ByVal 変値名 As String, ByVal 値 As String)
        If 変値辞書.ContainsKey(変値名) Then
            変値辞書(変値名) = 値
        Else
            変値辞書.Add(変値名, 値)
        End If
    End Sub

    ''' <summary>
    ''' Unknown names read as "", so an unset variable looks the same as one set to "".
    ''' </summary>
    Function 変値参照(ByVal 変値名 As String) As String
        If 変値辞書.ContainsKey(変値名) Then
            Return 変値辞書(変値名)
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Example: "f(a,b)" gives key "f" and, after dropping the final ")", the parameter list "a,b".
    ''' A header without a trailing ")" is used whole as the key, with no parameters.
    ''' </summary>
    Sub 関文追加登録(ByVal 主文字列 As String, ByVal 副文字列 As String)
        Dim key As String
        Dim hikisu_str As String = ""
        If Right(主文字列, 1) = ")" Then
            Dim sc As New Split2(主文字列, "(")
            key = sc.前半
            hikisu_str = sc.後半
            hikisu_str = Left(hikisu_str, Len(hikisu_str) - 1)  '末尾１バイトはかっこのため削除
        Else
            key = 主文字列
        End If
        Dim kn As New 関文内容
        kn.引字列 = hikisu_str
        kn.実行文章 = 副文字列
        ' A duplicate name is reported through 中断 and the first registration is kept.
        If 関文辞書.ContainsKey(key) Then
            中断("関文名重複")
        Else
            関文辞書.Add(key, kn)
        End If
    End Sub

    Function 関文参照(ByVal 関文名 As String, ByVal 引値s As List(Of String)) As String
        Dim ex As New C実行(hWnd, 関文名)
        Dim ret As String = ""


        If 関文辞書.ContainsKey(関文名) Then
            Dim vh As 関文内容 = 関文辞書(関文名)

            Dim hikiji_group As String = vh.引字列
            If hikiji_group <> "" Then
                ' Parameter names are split on commas as written, so "a, b" binds a name with a
                ' leading space.
                Dim hikiji() As String = Split(hikiji_group, ",")

                If 引値s.Count <> hikiji.Length Then
                    中断("引値数不一致 ")
                    Return ""
                End If

                ' Arguments are bound to parameter names by position.
                For c As Integer = 0 To hikiji.Length - 1
                    ex.環境.変値代入(hikiji(c), 引値s(c))
                Next

            End If


            ex.実行処理(vh.実行文章)
            ret = ex.環境.ReturnValue

        Else
            文法違反(関文名 & " is not found")
            ret = ""
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Example: nm "x" maps to the save folder, then \!CmdoSave\x.utf8.
    ''' </summary>
    Private Function DimSavePath(ByVal nm As String) As String
        Return DimSaveFolder() & "\" & nm & ".utf8"
    End Function
    Private Function DimSaveFolder() As String
        Return SettingsFolder_DimSave & "\!CmdoSave"
    End Function

    Public Sub Load(ByVal 変値リスト As String)
        Dim ns() As String = Split(変値リスト, ",")
        For Each nm In ns
            Dim ファイルパス As String = DimSavePath(nm)
            ' A variable with no saved file keeps its current value.
            If IO.File.Exists(ファイルパス) Then
                Dim 変値data As String = TextReadUtf8(ファイルパス)
                変値代入(nm, 変値data)
            End If
        Next
    End Sub

    Public Sub Save(ByVal 変値リスト As String)
        MakeDimSaveFolder()
        Dim ns() As String = Split(変値リスト, ",")
        For Each nm In ns
            Dim ファイルパス As String = DimSavePath(nm)
            Dim 変値data As String = 変値参照(nm)
            ' A variable that was never set is saved as an empty file.
            TextWriteUtf8(ファイルパス, 変値data)
        Next
    End Sub

    Private Sub MakeDimSaveFolder()
        Dim sf As String = DimSaveFolder()
        If IO.Directory.Exists(sf) = False Then
            IO.Directory.CreateDirectory(sf)
        End If
    End Sub

End Class
