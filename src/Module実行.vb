''' <summary>
''' Runs one launcher action, chosen by a one-letter code, against a target window: keys, a menu, a
''' launcher, pasted text, a script, or a file. 機能指定実行 turns link codes into "F" with a full ".utf8"
''' path, creates a new C実行 and dispatches through 各種実行. A script is cut into named functions (a
''' newline followed by ":") and a main body. 実行処理 pairs each body line with its "{ }" block through
''' 副文集計, and 命令処理 sorts each line by its separator into a command, a "_" command or an assignment.
''' Every run shares the module-level 中断指示 flag and ErrorLog: 中断 sets both, the command loops stop
''' on the flag, and 各種実行 clears both on entry and shows the log at the end. Variables named by
''' dimsave are loaded at once and written back after the run.
''' </summary>
Module Module実行
    ''' <summary>
    ''' Makes the PBK_ window the launcher's window too, then runs the PBK_ action on it.
    ''' </summary>
    Public Sub マウス設定からの実行()
        ランチャ_hWnd = PBK_hWnd
        機能指定実行(PBK_機能記号, PBK_機能文字列, PBK_hWnd, PBK_表示)
    End Sub

    ''' <summary>
    ''' For a link code the file name is the text, a dot, the code's last letter and ".utf8": text
    ''' "a" with a code ending in "M" gives Get正式パス("a.M.utf8"), which then runs as "F".
    ''' </summary>
    Public Sub 機能指定実行(機能記号 As String, 機能文字列 As String, hWnd As IntPtr, 実行名 As String)
        If Isリンク機能(機能記号) Then
            機能文字列 = Get正式パス(機能文字列 & "." & Right(機能記号, 1) & ".utf8")
            機能記号 = "F"
        Else
            ' Only "F" texts are path-resolved; the other codes pass their text through unchanged.
            If 機能記号 = "F" Then
                機能文字列 = Get正式パス(機能文字列)
            End If
        End If

        ' A fresh C実行 and C実行環境 are made for every call, so variables, registered functions and
        ' the last if result never carry over to the next action.
        Dim cls As New C実行(hWnd, 実行名)
        cls.各種実行(機能記号, 機能文字列)
        GC.Collect()
    End Sub

    ''' <summary>
    ''' 強制的にフォーカスを奪う
    ''' </summary>
    ''' <param name="fm">フォカース指定フォームオブジェクト</param>
    Public Sub 強制的にフォーカスを奪う(fm As Form)
        ' Attaching this form's input to the foreground window's thread lets Activate take the
        ' focus; input is detached again straight after, and any failure is swallowed so the focus
        ' simply stays where it was.
        Try
            Dim hFore As IntPtr = GetForegroundWindow()
            Dim foreThread As Integer = GetWindowThreadProcessId(hFore, IntPtr.Zero)
            Dim myHandle As IntPtr = fm.Handle
            Dim myThread As Integer = GetWindowThreadProcessId(myHandle, 0)

            AttachThreadInput(myThread, foreThread, True)
            fm.Activate()
            AttachThreadInput(myThread, foreThread, False)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both stop the run through 中断 with a resource prefix (": " here, ":" for 例外停止) and return "",
    ''' so a caller can use either one as a value.
    ''' </summary>
    Public Function 文法違反(msg As String) As String
        Return 中断(My.Resources.文法違反 & ": " & msg)
    End Function
    Public Function 例外停止(msg As String) As String
        Return 中断(My.Resources.例外停止 & ":" & msg)
    End Function

    ''' <summary>
    ''' Logs the message and raises the stop flag; 実行処理 and ForEachRow check the flag after each
    ''' command, so the command that is running finishes and nothing after it runs.
    ''' </summary>
    Public Function 中断(msg As String) As String
        LogPrint(msg)
        中断指示 = True
        Return ""
    End Function
    ''' <summary>
    ''' Set by 中断, by "exit" and by cancelling an input form; only 各種実行 clears it, at the start of a
    ''' run.
    ''' </summary>
    Public 中断指示 As Boolean

    Public Sub LogPrint(msg As String)
        ErrorLog &= msg & vbNewLine
    End Sub
    ''' <summary>
    ''' Gathers one line per LogPrint; 各種実行 shows it in a message box when it is not empty.
    ''' </summary>
    Public ErrorLog As String

    ''' <summary>
    ''' Holds the state of one run: the variable environment, the expression evaluator over it, the
    ''' current target window, the last if result and the dimsave names.
    ''' </summary>
    Public Class C実行

        ''' <summary>
        ''' Holds the variables, the function table 関文辞書, ReturnValue, RowNo/RowData and the text
        ''' encoding; 式 and any open input form share this same object.
        ''' </summary>
        Public 環境 As C実行環境
        '実行オブジェクトのプロパティ
        Public 式 As Class式
        ''' <summary>
        ''' Filled by dimsave and written back by DimSaveEnd; a name that is listed twice is written
        ''' twice.
        ''' </summary>
        Private DimSaveList As New List(Of String)

        Public DefaultValue As String
        Public 実行hWnd As IntPtr
        ''' <summary>
        ''' The result of the latest if; else reads it. 実行処理call saves and restores it, so an if
        ''' inside a block does not change what a later else outside that block sees.
        ''' </summary>
        Private 条件判断結果 As Boolean

        ''' <summary>
        ''' Creates the environment for the target window, empties its function table, binds 式 to it
        ''' and starts with the system default encoding.
        ''' </summary>
        Public Sub New(hWnd As IntPtr, 実行名 As String)
            環境 = New C実行環境(hWnd, 実行名)
            環境.関文辞書.Clear()
            式 = New Class式(環境)
            実行hWnd = hWnd
            環境.Encode = System.Text.Encoding.Default
            Form入力中 = False
        End Sub


        ''' <summary>
        ''' An empty code returns before anything is reset, so the earlier flag, log and window
        ''' visibility stay as they were. 各種実行 is entered again for ".utf8" files, and each entry
        ''' clears the flag and log again.
        ''' </summary>
        Public Sub 各種実行(機能記号 As String, 機能文字列 As String)
            If 機能記号 = "" Then Exit Sub
            中断指示 = False
            ErrorLog = ""
            Select Case 機能記号
                Case "K"
                    Key命令処理(機能文字列, 実行hWnd)
                Case "M"
                    OpenMenu(機能文字列)
                Case "L"
                    OpenLauncher(機能文字列)
                Case "W"
                    ' The text is expanded by 式.変身.具体化 before it is pasted.
                    Do語句貼付(式.変身.具体化(機能文字列))
                Case "E"
                    実行main(機能文字列)
                Case "F"
                    ファイル実行(機能文字列)
                Case Else
                    '文法上絶対起りません
            End Select
            ' Runs even after a stop, so every saved variable keeps the value it had at the stop
            ' point.
            DimSaveEnd()
            If ErrorLog <> "" Then
                Dim title As String
                If 中断指示 Then
                    title = "Stop"
                Else
                    title = "Debug print"
                End If
                BeepMsg(ErrorLog, title)
            End If
            ' Menus and launchers keep Form1 as it is; every other code hides it after the run.
            Select Case 機能記号
                Case "M", "L"
                Case Else
                    Form1.Visible = False
            End Select

        End Sub


        ''' <summary>
        ''' Only ".utf8" files, in any letter case, run as scripts; every other extension is handed
        ''' to ProcessStart.
        ''' </summary>
        Private Sub ファイル実行(path As String)
            Debug.Print("ファイル実行=" & path)
            Dim ext As String = System.IO.Path.GetExtension(path)
            Select Case ext.ToLower
                Case ".utf8"
                    Utf8File実行(path)
                Case Else
                    ProcessStart(path)
            End Select
        End Sub

        ''' <summary>
        ''' C_機能file名解釈 takes the action code from the file name, and the UTF-8 file text is then
        ''' run under that code by a nested 各種実行.
        ''' </summary>
        Private Sub Utf8File実行(path As String)
            Dim fileText As String = TextReadUtf8(path)
            Dim f說明 As New C_機能file名解釈(path)
            ' A menu file opens the menu that it is.
            If f說明.機能記号 = "M" Then fileText = Getメニュー指示名(path)
            各種実行(f說明.機能記号, fileText)
            ' The nested run has shown its log already.
            ErrorLog = ""
        End Sub

        ''' <summary>
        ''' Pastes through the clipboard: the text is put there, the target is brought forward and
        ''' sent Ctrl+V, and the old text is restored. An empty text does nothing.
        ''' </summary>
        Private Sub Do語句貼付(送信語句 As String)
            If 送信語句 = "" Then Exit Sub

            ' Only text content is saved; if there was none, the clipboard keeps the sent text
            ' afterwards.
            Dim saveClip As String = Clipboard.GetText()
            Try
                Clipboard.SetText(送信語句)  'クリップボードに貼り付け
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            SetForegroundWindow(実行hWnd)
            ' Events run, so the request that makes the program the clipboard's owner goes out first.
            待つ(5)
            SendKeyInputs("CTRL+V")
            ' The wait lets the target read the clipboard before the old text is put back. Events run
            ' meanwhile: under X the clipboard's owner answers the target's request from its own loop.
            待つ(100)

            If saveClip = "" Then Exit Sub
            Try
                Clipboard.SetText(saveClip)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End Sub


        Public Sub 実行main(実行文章 As String)
            ' Example: "send a" + newline + ":f1" + newline + "send b" splits into a main part
            ' "send a" and the function f1 with body "send b". A ":" at the very start has no
            ' newline before it and so stays in the main part. Every function is registered before
            ' the main part runs, so a call may come before the definition.
            Dim Lines() As String = Split(実行文章, vbNewLine & ":")
            Dim linesLen As Integer = Lines.Length - 1
            '関文切り出し---------------------------------
            For i As Integer = 1 To linesLen
                Dim split As New Split2(Lines(i), vbNewLine)
                Dim name As String = split.前半.Trim
                環境.関文追加登録(name, split.後半)
            Next
            実行処理(Lines(0))

        End Sub

        ''' <summary>
        ''' Works in two passes. First each line is grouped with its "{ }" block (inner lines are
        ''' not commands on their own), then each command runs with its block text. A block that is
        ''' never closed yields no command at all.
        ''' </summary>
        Public Sub 実行処理(実行文章 As String)
            Dim lines() As String = Split(実行文章, vbNewLine)
            Dim cmdlines As New List(Of String)
            Dim sublines As New List(Of String)

            '副文集計-----------------------------------------------------------
            Dim 集計機 As New 副文集計

            Dim line As String
            For Each line In lines
                ' True means a command is complete: a plain line (trimmed at the start) or a main
                ' statement whose block has just closed.
                If 集計機.処理指示(line) Then
                    If 集計機.集計した Then
                        cmdlines.Add(集計機.主文)
                        sublines.Add(集計機.集計結果)
                    Else
                        cmdlines.Add(line.TrimStart)
                        sublines.Add("")
                    End If
                End If
            Next

            '実行'------------------------------------
            For i As Integer = 0 To cmdlines.Count - 1
                Dim cmdline As String = cmdlines(i)
                Dim subline As String = sublines(i)
                命令処理(cmdline, subline)
                ' "exit" stops without logging anything, so only a logged stop adds the line on
                ' which it happened.
                If 中断指示 Then
                    If ErrorLog <> "" Then LogPrint("中断行: " & cmdline)
                    Exit For
                End If
            Next

        End Sub

        ''' <summary>
        ''' Lines that start with "'" are comments; 実行処理 has already trimmed their leading spaces.
        ''' </summary>
        Private Sub 命令処理(cmdline As String, sublines As String)
            '空行処理---------------------
            If Left(cmdline, 1) = "'" Then Exit Sub    'remマーク
            ' Splits at one of half-width space, full-width space, "=", ":" and "_"; 区切記号 tells
            ' which one it was, and 前半 is the command or variable name.
            Dim sp As New SplitAny記号(cmdline, " 　=:_")
            Dim 前半 As String = sp.前半.Trim
            Dim 後半 As String = sp.後半

            'コマンド処理-----------------
            If 前半 = "" Then Exit Sub

            Select Case sp.区切記号
                ' The command word is matched in lower case, so "Send" and "send" are the same.
                Case " "c, "　"c
                    コマンド処理(前半.ToLower, 後半, sublines)
                ' The ":" is kept on the argument, which tells コマンド処理 to take the rest as one raw
                ' argument: "send:a,b" sends "a,b" and does not split it.
                Case ":"c
                    コマンド処理(前半.ToLower, ":" & 後半, sublines)
                Case ">"c
                    副文呼び出し(前半)
                Case "_"c
                    コマンド_処理(前半.ToLower, 後半)
                ' Assignment. An empty right side takes the block text, so "x={" followed by lines
                ' and "}" stores those lines in x; otherwise the right side is evaluated by
                ' 式.文字列式.
                Case "="c
                    '代入
                    Dim Value As String
                    If 後半 <> "" Then
                        Value = 式.文字列式(後半)
                    Else
                        Value = sublines
                    End If
                    ' A name starting with "@" sets a system value instead of a variable;
                    ' "@settingsfolder=..." calls SettingFolder_設定.
                    If Left(前半, 1) = "@" Then
                        システム設定(Mid(前半, 2), Value)
                    Else
                        代入(前半, Value)
                    End If
            End Select

        End Sub

        ''' <summary>
        ''' Only "settingsfolder" is recognised, in any letter case; other names are ignored without
        ''' a log entry.
        ''' </summary>
        Private Sub システム設定(名前 As String, 設定値 As String)
            Select Case 名前.ToLower
                Case "settingsfolder"
                    SettingFolder_設定(設定値)
                Case Else
            End Select
        End Sub

        ''' <summary>
        ''' For "setting_show", 前半 is "setting" and 指示文 is "show"; other "_" commands are ignored.
        ''' </summary>
        Private Sub コマンド_処理(_コマンド As String, 指示文 As String)
            Select Case _コマンド
                Case "setting" : Setting命令(指示文)
                Case Else
            End Select

        End Sub

        ''' <summary>
        ''' if, else, foreachrow and input take the raw argument and the block. All other commands
        ''' get up to four comma-separated arguments from 式.Split文字列式; arguments past the fourth are
        ''' dropped, and missing ones are "".
        ''' </summary>
        Private Sub コマンド処理(コマンド As String, 指示文 As String, sublines As String)
            Select Case コマンド
                Case "if" : 条件文(指示文, sublines)
                Case "else" : 条件文else(sublines)
                Case "foreachrow" : ForEachRow(指示文, sublines)
                ' The input form gets the argument line and the block text as one text, joined by
                ' a newline.
                Case "input" : Input文(指示文 & vbNewLine & sublines)
                Case Else
                    Dim txt1 As String = ""
                    Dim txt2 As String = ""
                    Dim txt3 As String = ""
                    Dim txt4 As String = ""
                    ' The raw ":" form fills only txt1, so the two- and four-argument commands
                    ' cannot be used with it.
                    If Left(指示文, 1) = ":" Then
                        txt1 = Mid(指示文, 2)
                    Else
                        Dim 後半文字列() As String = 式.Split文字列式(指示文, ",")
                        For idx As Integer = 0 To 後半文字列.Length - 1
                            Select Case idx
                                Case 0 : txt1 = 後半文字列(idx)
                                Case 1 : txt2 = 後半文字列(idx)
                                Case 2 : txt3 = 後半文字列(idx)
                                Case 3 : txt4 = 後半文字列(idx)
                            End Select
                        Next
                    End If


                    Select Case コマンド
                        Case "dimsave" : DimSave(txt1)
                        Case "key" : Key命令処理(txt1, 実行hWnd)
                        Case "wait", "w" : 時間待ち(txt1)
                        Case "send", "s" : Do語句貼付(txt1)
                        Case "sendkeys", "sk" : SendKeys処理(txt1)
                        Case "sendwait", "sw" : SendWait処理(txt1)
                        Case "display" : 呼び出し元のウインドゥを配置する(実行hWnd, txt1, txt2, txt3, txt4)
                        Case "monitor" : Monitor(実行hWnd, txt1)
                        Case "target" : ターゲット(txt1)
                        Case "call" : CallRtn(txt1)
                        ' Only sets the value that 副文呼び出し returns; the commands after it still
                        ' run.
                        Case "return" : 環境.ReturnValue = txt1
                        ' Stops the run without a log entry, so no message box appears for it.
                        Case "exit" : 中断指示 = True
                        Case "stop" : 中断(txt1)
                        Case "load" : 環境.Load(txt1)
                        Case "save" : 環境.Save(txt1)
                        Case "do" : Do命令(txt1)
                        Case "start" : Start命令(txt1, txt2)
                        Case "copy" : CopyFile(txt1, txt2)
                        Case "move" : MoveFile(txt1, txt2)
                        Case "charset" : SetEncode(txt1)
                        Case "write" : Write命令(txt1, txt2, txt3)
                        Case "makedir" : MakeDir(txt1)
                        Case "msgbox" : MsgBoxOk(txt1, txt2)
                        ' An empty argument clears the clipboard instead of setting it.
                        Case "clip" : If txt1 = "" Then Clipboard.Clear() Else Clipboard.SetText(txt1)
                        Case "launcher" : OpenLauncher(txt1)
                        Case "mousepoint" : MusePoint(txt1, txt2)
                        Case "click" : ClickRtn(txt1, txt2)
                        ' An unknown command stops the run with a 文法違反 entry.
                        Case Else : 文法違反("不正命令=" & コマンド)
                    End Select
            End Select

        End Sub

        '========================================================================================
        '制御文
        '========================================================================================
        Private Sub 条件文(指示文 As String, lines As String)
            ' Stores the result even when it is false, so a following "else {" block runs exactly
            ' when this one was skipped.
            Dim result As Boolean = 式.論理式計算(指示文)
            条件判断結果 = result
            If result Then
                実行処理call(lines)
            End If
        End Sub

        ''' <summary>
        ''' Reads the last if at this block level; without any earlier if it sees the value left in
        ''' the field, which starts as False.
        ''' </summary>
        Private Sub 条件文else(lines As String)
            If Not 条件判断結果 Then
                実行処理call(lines)
            End If
        End Sub


        ''' <summary>
        ''' Runs the block once for each line of the variable, with RowNo set to the 0-based index
        ''' and RowData to the line. Both are restored afterwards, so nested loops do not disturb
        ''' the outer loop's row. An empty variable runs nothing.
        ''' </summary>
        Private Sub ForEachRow(変値名 As String, 実行lines As String)
            Dim SaveNo As Integer = 環境.RowNo
            Dim SaveData As String = 環境.RowData

            Dim rowstr As String = 環境.変値参照(変値名)
            If rowstr = "" Then Exit Sub

            Dim lines() As String = Split(rowstr, vbNewLine)
            Dim len As Integer = lines.Length - 1
            ' A final newline leaves an empty last element, which is skipped: "a" + newline + "b"
            ' + newline gives rows 0 "a" and 1 "b".
            If lines(len) = "" Then
                len -= 1
            End If

            For numRow As Integer = 0 To len
                環境.RowNo = numRow
                環境.RowData = lines(numRow)
                実行処理call(実行lines)
                If 中断指示 Then Exit For
            Next
            環境.RowNo = SaveNo
            環境.RowData = SaveData
        End Sub

        ''' <summary>
        ''' Val turns the text into a count, and the Double loop runs for whole steps only: "2.5"
        ''' runs the block twice, and a non-numeric text runs it zero times. Events are processed
        ''' between runs.
        ''' </summary>
        Private Sub 反復分(指示文 As String, lines As String)
            Dim dlen As Double = Val(指示文)
            For i As Double = 1 To dlen
                実行処理call(lines)
                My.Application.DoEvents()
            Next
        End Sub


        ''' <summary>
        ''' Wraps 実行処理 so that an if inside the block cannot change the caller's 条件判断結果.
        ''' </summary>
        Private Sub 実行処理call(lines As String)
            Dim saveResult As Boolean = 条件判断結果
            実行処理(lines)
            条件判断結果 = saveResult
        End Sub

        ''' <summary>
        ''' While an input form is open, every assignment is also passed to it, so the fields it
        ''' shows follow the script.
        ''' </summary>
        Private Sub 代入(変数名 As String, 代入値 As String)
            環境.変値代入(変数名, 代入値)
            If Form入力中 Then 入力Form.代入文からの設定(変数名, 代入値)
        End Sub

        ''' <summary>
        ''' Appends to the current value and stores the result through 代入, so an open input form
        ''' sees it as well.
        ''' </summary>
        Private Sub 追加代入(変数名 As String, 代入値 As String)
            代入値 = 環境.変値参照(変数名) & 代入値
            代入(変数名, 代入値)
        End Sub

        ''' <summary>
        ''' Names are split on commas but not trimmed, so "a, b" saves " b" with its leading space.
        ''' A name with an existing file gets that file's UTF-8 text at once.
        ''' </summary>
        Private Sub DimSave(変値リスト As String)
            Dim namaes() As String = Split(変値リスト, ",")
            For Each name As String In namaes
                DimSaveList.Add(name)
                Dim path As String = DimSavePath(name)
                If System.IO.File.Exists(path) Then
                    Dim Value As String = TextReadUtf8(path)
                    代入(name, Value)

                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes every listed variable, including ones that had no file yet, to
        ''' SettingsFolder_DimSave\name.txt.
        ''' </summary>
        Private Sub DimSaveEnd()
            For Each name As String In DimSaveList
                Dim path As String = DimSavePath(name)
                Dim Value As String = 環境.変値参照(name)
                TextWriteUtf8(path, Value)
            Next
        End Sub

        Private Function DimSavePath(nm As String) As String
            Return SettingsFolder_DimSave & "\" & nm & ".txt"
        End Function

    ''' <summary>
    ''' Gives the input form text expansion through this run's evaluator.
    ''' </summary>
    Public Function 入力formからの具体化呼び出し(変身文字列 As String) As String
        Return 式.変身.具体化(変身文字列)
    End Function
    ''' <summary>
    ''' The input form that is open now; 代入 and the function-call callback both use it.
    ''' </summary>
    Private 入力Form As Form入力
        ''' <summary>
        ''' True only while Input文 has its form shown; 代入 forwards assignments just then.
        ''' </summary>
        Private Form入力中 As Boolean = False

        ''' <summary>
        ''' Shows the input form modally with this run's evaluator and environment; Cancel stops the
        ''' run, and the form can call script functions through the callback.
        ''' </summary>
        Private Sub Input文(入力指示文 As String)
            Dim frm As New Form入力
            入力Form = frm
            Form入力中 = True
            With frm
                .式 = 式
                .環境 = 環境
                .CallBackWhen関文呼出し = AddressOf 入力formからの関文呼び出し
                .入力指示文 = 入力指示文
                If .ShowDialog() = DialogResult.Cancel Then
                    中断指示 = True
                End If
                .Dispose()
            End With
            Form入力中 = False
        End Sub

        ''' <summary>
        ''' A called function may run its own input command, which replaces 入力Form and clears
        ''' Form入力中 when it returns; restoring both keeps assignments reaching the form that is
        ''' still open.
        ''' </summary>
        Public Sub 入力formからの関文呼び出し(呼出名 As String)
            Dim form As Form入力 = 入力Form
            CallRtn(呼出名)
            入力Form = form
            Form入力中 = True
        End Sub

        ''' <summary>
        ''' A ":" as second character marks a drive path such as "C:\a.txt"; that file is read with
        ''' the current encoding and run as a script with its own functions. Anything else is a
        ''' function name.
        ''' </summary>
        Private Sub CallRtn(指示文 As String)
            If Mid(指示文, 2, 1) = ":" Then
                Dim lines As String = TextRead(指示文, 環境.Encode)
                実行main(lines)
            Else
                副文呼び出し(指示文)
            End If
        End Sub

        ''' <summary>
        ''' An unknown name stops the run and returns "". The result is 環境.ReturnValue, which is not
        ''' cleared before the call, so a function without "return" gives back whatever value was
        ''' set last.
        ''' </summary>
        Public Function 副文呼び出し(関文名 As String) As String
            If 環境.関文辞書.ContainsKey(関文名) = False Then
                文法違反(":" & 関文名 & " is not found")
                Return ""
            End If
            Dim 関文内容 As C実行環境.関文内容 = 環境.関文辞書(関文名)
            実行処理(関文内容.実行文章)

            Return 環境.ReturnValue
        End Function

        ''' <summary>
        ''' The variable's text runs as command lines; 実行処理 does not register ":" functions from it.
        ''' </summary>
        Private Sub Do命令(指示文 As String)
            Dim lines As String = 環境.変値参照(指示文)
            実行処理(lines)
        End Sub

        Private Sub SetEncode(Encode名 As String)
            環境.Encode = Getエンコード(Encode名)
        End Sub

        ''' <summary>
        ''' "quit" closes Form1 and "show" opens the settings form for the target window; other
        ''' words are ignored.
        ''' </summary>
        Private Sub Setting命令(指示 As String)
            Select Case 指示.Trim.ToLower
                Case "quit" : Form1.Close()
                Case "show" : Form設定呼出Open(実行hWnd)
                Case Else
            End Select
        End Sub

        ''' <summary>
        ''' A missing menu file stops the run. Otherwise the menu opens non-modally near the mouse,
        ''' lowered by the caption height plus 16 pixels, and then takes the focus.
        ''' </summary>
        Private Sub OpenMenu(MenuPath指令 As String)
            Dim MenuPath As String = GetMenuFilePath(MenuPath指令)
            If Not System.IO.File.Exists(MenuPath) Then
                中断("ファイル不在=" & MenuPath)
                Exit Sub
            End If

            SetWindow枠(実行hWnd)
            Dim FMenu As New Form_Menu

            With FMenu
                .式 = 式
                .hWnd = 実行hWnd
                .呼出時マウス位置 = Cursor.Position
                Formをマウス位置に配置(FMenu, SystemInformation.CaptionHeight + 16)
                .MenuFilePath = MenuPath
                .Show()
                強制的にフォーカスを奪う(FMenu)
            End With
        End Sub



        'ファイルシステム関数--------------------------------------------------------------------------
        Private Sub Start命令(起動path As String, パラメ As String)
            ' With no second argument the single text may still carry parameters after "|", as in
            ' "app.exe|x.txt".
            If パラメ = "" Then
                Start命令(起動path)
            Else
                ProcessStart(起動path, パラメ)
            End If
        End Sub

        Private Sub Start命令(指示文 As String)
            Dim sp As New Split2(指示文, "|")
            Dim 起動path As String = sp.前半.Trim
            If sp.区切りが在った Then
                Dim パラメ As String = sp.後半.Trim
                ProcessStart(起動path, パラメ)
            Else
                ProcessStart(起動path)
            End If
        End Sub

        ''' <summary>
        ''' Arguments are content, path and encoding name, in that order.
        ''' </summary>
        Private Sub Write命令(内容 As String, path As String, encode As String)
            TextWrite(path, 内容, Getエンコード(encode))
        End Sub

        ''' <summary>
        ''' An existing folder is left alone; a failure to create it stops the run.
        ''' </summary>
        Private Sub MakeDir(path)
            If System.IO.Directory.Exists(path) Then Exit Sub

            Try
                IO.Directory.CreateDirectory(path)
            Catch ex As Exception
                例外停止(ex.Message)
            End Try
        End Sub

        Private Sub CopyFile(元path As String, 先path As String)
            Try
                FileSystemCopyStandIn.CopyFile(元path, 先path, FileIO.UIOption.AllDialogs)
            Catch ex As Exception
                例外停止(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' A file is moved if one exists at the path, otherwise a folder; if neither exists nothing
        ''' happens. With AllDialogs the shell shows progress, and cancelling raises an exception,
        ''' which stops the run.
        ''' </summary>
        Private Sub MoveFile(元path As String, 先path As String)
            Try
                If System.IO.File.Exists(元path) Then
                    My.Computer.FileSystem.MoveFile(元path, 先path, FileIO.UIOption.AllDialogs)
                Else
                    If System.IO.Directory.Exists(元path) Then
                        My.Computer.FileSystem.MoveDirectory(元path, 先path, FileIO.UIOption.AllDialogs)
                    End If
                End If
            Catch ex As Exception
                例外停止(ex.Message)
            End Try
        End Sub

        'キー操作-----------------------------------------------------------------------
        Private Sub SendKeys処理(送信文字列 As String)
            ' The target is brought forward first; Send returns without waiting for the keys to be
            ' processed, unlike SendWait below.
            Try
                SetForegroundWindow(実行hWnd)
                System.Windows.Forms.SendKeys.Send(送信文字列)
            Catch ex As Exception
                例外停止(ex.Message)
            End Try
        End Sub

        Private Sub SendWait処理(送信文字列 As String)
            Try
                SetForegroundWindow(実行hWnd)
                System.Windows.Forms.SendKeys.SendWait(送信文字列)
            Catch ex As Exception
                例外停止(ex.Message)
            End Try
        End Sub

        '基本操作------------------------------------------------------------------------
        Private Sub ターゲット(指示 As String)
            ' "mp" takes the window under the mouse, "fw" the foreground window, and "root"
            ' GetAncestor with GA_ROOTOWNER of the current target. A handle of zero or below keeps
            ' the old target.
            Dim hWnd As IntPtr
            Select Case 指示.ToLower
                Case "mp" : hWnd = マウス位置のhWnd()
                Case "fw" : hWnd = GetForegroundWindow()
                Case "root" : hWnd = GetAncestor(実行hWnd, 3)
                Case Else : 文法違反(指示) : Exit Sub
            End Select
            If hWnd.ToInt32 <= 0 Then Exit Sub
            実行hWnd = hWnd
        End Sub

        ''' <summary>
        ''' Each value is a percentage of the working area of the screen holding the window: with a
        ''' working area at X 0 and 1920 wide, "50" puts the left edge at 960. A maximised window is
        ''' made normal first.
        ''' </summary>
        Public Sub 呼び出し元のウインドゥを配置する(hWnd As IntPtr, x指定 As String, y指定 As String, xl指定 As String, yl指定 As String)
            最大化の時に通常モードに(hWnd)
            Dim rect As Rectangle = GetWindowRectangle(hWnd)
            Dim screen As Screen = screen.FromHandle(hWnd)
            Dim x As Integer
            Dim y As Integer
            Dim xl As Integer
            Dim yl As Integer
            With screen.WorkingArea
                x = 配置計算(x指定, .X, .Width, rect.X)
                y = 配置計算(y指定, .Y, .Height, rect.Y)
                xl = 配置計算(xl指定, 0, .Width, rect.Width)
                yl = 配置計算(yl指定, 0, .Height, rect.Height)
            End With
            SetWindowPos(hWnd, x, y, xl, yl)

        End Sub

        ''' <summary>
        ''' Non-numeric values, including "", keep the current coordinate or size. The Double is
        ''' rounded on conversion: 1920 at "33" is 633.6, which becomes 634.
        ''' </summary>
        Private Function 配置計算(指定 As String, 基礎値 As Integer, 幅値 As Integer, 元値 As Integer) As Integer
            If IsNumeric(指定) Then
                Return 基礎値 + 幅値 * Val(指定) * 0.01
            End If
            Return 元値
        End Function

        ''' <summary>
        ''' Offsets are relative to the window's top-left corner; a non-numeric offset counts as 0.
        ''' </summary>
        Private Sub MousePoint(hWnd As IntPtr, x As String, y As String)
            Dim rect As Rectangle = GetWindowRectangle(hWnd)
            Dim pnt As Point
            pnt.X = rect.X + Val(x)
            pnt.Y = rect.Y + Val(y)
            マウスカーソル位置指定(pnt)
        End Sub

        ''' <summary>
        ''' An empty count means one click and "0" means none. Every click is made where the cursor
        ''' was when the command started, the cursor is put back after each one, and 時間待ち waits 秒
        ''' between clicks.
        ''' </summary>
        Private Sub ClickRtn(回数 As String, 秒 As String)
            Dim cnt As Integer = Val(回数)
            If 回数 = "" Then
                cnt = 1
            Else
                cnt = Val(回数)
            End If

            Dim savePoint As Point = Cursor.Position
            For idx As Integer = 1 To cnt
                Dim nowPot As Point = Cursor.Position
                Cursor.Position = savePoint
                Mouse_Push("L")
                Cursor.Position = nowPot
                時間待ち(秒)
            Next
        End Sub

        ''' <summary>
        ''' Writes to ErrorLog, which is shown with the title "Debug print" when the run was not
        ''' stopped.
        ''' </summary>
        Private Sub Debug_Print(msg As String)
            LogPrint(msg)
        End Sub

        '簡易操作
        Private Sub MusePoint(x As String, y As String)
            ' Absolute screen coordinates; a value CInt cannot convert, "" included, stops the
            ' run.
            Dim pnt As Point
            Try
                pnt.X = CInt(x)
                pnt.Y = CInt(y)
            Catch ex As Exception
                例外停止(ex.Message)
                Return
            End Try
            Cursor.Position = pnt
        End Sub

        ''' <summary>
        ''' Has the same signature as 入力formからの具体化呼び出し.
        ''' </summary>
        Delegate Function 具体化呼び出し(変身文字列 As String) As String
        '固定文字列集計-----------------------------------------------------------
        Public Class 固定文字列集計
            ''' <summary>
            '''          '固定文字列呼び出=欄外は固定但し欄内はNo
            ''' </summary>
            Private 固定文字列s As New List(Of String)
            ''' <summary>
            ''' Stores the text of each quoted section and builds a copy that numbers the sections:
            ''' a"x"b"y" stores x and y and builds a"0"b"1".
            ''' </summary>
            Public Sub New(text As String)
                Dim 番号 As Integer = 0
                Dim 位置 As Integer = 0
                Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
                Do
                    Dim idx As Integer = text.IndexOf(""""c, 位置)
                    If idx < 0 Then
                        sb.Append(text.Substring(位置))
                        Exit Do
                    End If
                    sb.Append(text.Substring(位置, idx - 位置))
                    位置 = idx + 1
                    idx = text.IndexOf(""""c, 位置)
                    ' Without a closing quote, the rest of the text is the fixed string.
                    If idx < 0 Then
                        idx = text.Length
                    End If
                    固定文字列s.Add(text.Substring(位置, idx - 位置))
                    sb.Append("""" & 番号 & """")
                    番号 += 1
                    位置 = idx + 1
                Loop While 位置 <= text.Length
            End Sub


        End Class

        ''' <summary>
        ''' Gathers the block lines of a command. A line ending in "{" (after trailing spaces) opens
        ''' a block. Inner "{" lines nest, and the "}" at level 0 closes it. For "if x=1 {" / "
        ''' send a" / "}", 主文 is "if x=1" and the block is "  send a" plus a newline.
        ''' </summary>
        Public Class 副文集計
            Public 集計した As Boolean = False
            Private 集計中 As Boolean = False
            Private 集計文 As New System.Text.StringBuilder
            Public 主文 As String
            Private 括弧レベル As Integer = 0

            '行読込する度に呼込
            Public Function 処理指示(lin As String) As Boolean
                ' Returns True when the caller has a complete line: a plain line (集計した False) or
                ' the "}" that closes the block (集計した True); it returns False while gathering.
                Dim trimmed As String = lin.TrimEnd
                Dim right1 As String = Right(trimmed, 1)

                If Not 集計中 Then
                    If right1 = "{" Then
                        集計中 = True
                        主文 = Left(lin, Len(trimmed) - 1).Trim
                        集計文.Length = 0
                        括弧レベル = 0
                    Else
                        集計した = False
                        Return True
                    End If
                Else
                    ' Inner "{" and "}" lines only move the nesting level, and they are still kept
                    ' in the block text.
                    Select Case right1
                        Case "{"
                            括弧レベル += 1
                        Case "}"
                            ' Text before the closing "}" is kept with no newline after it: "  x}"
                            ' ends the block with "  x".
                            If 括弧レベル <= 0 Then
                                集計文.Append(Left(lin, Len(trimmed) - 1))
                                集計中 = False
                                集計した = True
                                Return True
                            Else
                                括弧レベル -= 1
                            End If

                        Case Else
                    End Select
                    集計文.Append(lin & vbNewLine)
                End If
                Return False
            End Function

            ''' <summary>
            ''' Read just after 処理指示 returns True with 集計した; the text stays until the next block
            ''' starts.
            ''' </summary>
            Function 集計結果() As String
                Return 集計文.ToString
            End Function

        End Class

        ''' <summary>
        ''' Gathers lines like 副文集計, but "[/" at the end opens and "/]" at the end closes, with no
        ''' nesting and no trimming, so trailing spaces stop a match.
        ''' </summary>
        Public Class 固定文字列集計2
            Private 集計中 As Boolean = False
            Private 集計文 As New System.Text.StringBuilder
            Public 集計処理した As Boolean
            Public 主文 As String

            ''' <summary>
            ''' "x=[/", "abc", "/]" gives 主文 "x=" and the block "abc" plus a newline.
            ''' </summary>
            Public Function 処理指示(lin As String) As Boolean
                Dim rig2 As String = Right(lin, 2)

                If Not 集計中 Then
                    If rig2 = "[/" Then
                        主文 = Left(lin, Len(lin) - 2)
                        集計文.Length = 0
                        集計中 = True

                    Else
                        集計処理した = False
                        Return True
                    End If
                Else
                    If rig2 = "/]" Then
                        集計文.Append(Left(lin, Len(lin) - 2))
                        集計中 = False
                        集計処理した = True
                        Return True
                    Else
                        集計文.Append(lin & vbNewLine)
                    End If
                End If
                Return False

            End Function

            Public Function 集計結果() As String
                Return 集計文.ToString
            End Function

        End Class
    End Class
End Module
