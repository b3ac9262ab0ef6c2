' Shared helpers for a Windows Forms program: they resolve and create the settings folder tree,
' tag clipboard text, read and write text files, convert file-name characters, create files and
' shortcuts, and position forms, windows and the mouse cursor. 初期データread picks a folder and
' SettingFolder_設定 fills the public SettingsFolder_* paths, which InputFilePath and
' Settingsフォルダを開く later read, so it must run first. Form placement goes through 枠を画面内に収める, which
' clamps a rectangle to the working area and records the shift in module fields for
' 枠移動後マウス位置を修正する. Monitor moves another window, by its handle, to the neighbouring screen in an
' arrow direction and keeps its offset inside that screen.
Imports System.Text
Imports System.IO
Imports System
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' A standard module, so every Public member here can be called unqualified from anywhere in the
''' program.
''' </summary>
Module Module1
#Region "SystemSub"

    Public FmDrg As Formドラッグ表現
    Public Sub 初期データread()
        SettingFolder_設定(GetSettingsFolder())
    End Sub
    ''' <summary>
    ''' A single command-line argument wins. With no argument or with several, the saved
    ''' SettingFolder is used only when 規定のsettingFolder is False. Every other case returns an empty
    ''' string, which SettingFolder_設定 turns into the default folder.
    ''' </summary>
    Private Function GetSettingsFolder() As String
        If My.Application.CommandLineArgs.Count = 1 Then
            Return My.Application.CommandLineArgs(0)
        Else
            If My.Settings.規定のsettingFolder = False Then
                Return My.Settings.SettingFolder
            End If
        End If
        Return ""
    End Function
    Public SettingsFolder_KeyButton As String
    Public SettingsFolder_Base As String
    Public SettingsFolder_Launcher As String
    Public SettingsFolder As String
    Public SettingsFolder_LauncherButtonDef As String
    Public SettingsFolder_DimSave As String

    ''' <summary>
    ''' An empty or non-existent folder falls back to a "settings" folder beside the executable, for
    ''' example C:\App\settings. Every sub-path is derived from the chosen folder and created if
    ''' missing, all before Ks_ReadAll is called.
    ''' </summary>
    Public Sub SettingFolder_設定(ByVal folder As String)
        If folder = "" OrElse Not Directory.Exists(folder) Then
            SettingsFolder = IO.Path.Combine(My.Application.Info.DirectoryPath, "settings")
        Else
            SettingsFolder = folder
        End If


        SettingsFolder_KeyButton = Path.Combine(SettingsFolder, "KeyButton")
        SettingsFolder_Base = IO.Path.Combine(SettingsFolder, "Base")
        SettingsFolder_Launcher = IO.Path.Combine(SettingsFolder, "Base")
        SettingsFolder_LauncherButtonDef = IO.Path.Combine(SettingsFolder, "LauncherButtonDef")
        SettingsFolder_DimSave = IO.Path.Combine(SettingsFolder, "DimSave")

        ' Directory.CreateDirectory also creates missing parents. An inaccessible path throws out
        ' of this Sub uncaught.
        MakeFolder(SettingsFolder)
        MakeFolder(SettingsFolder_KeyButton)
        MakeFolder(SettingsFolder_Base)
        MakeFolder(SettingsFolder_Launcher)
        MakeFolder(SettingsFolder_LauncherButtonDef)
        MakeFolder(SettingsFolder_DimSave)
        Ks_ReadAll()

    End Sub
    Private Sub MakeFolder(ByVal f As String)
        If Not Directory.Exists(f) Then
            Directory.CreateDirectory(f)
        End If
    End Sub

    ''' <summary>
    ''' Gives the form's horizontal DPI relative to the 96-DPI baseline, so 144 DPI gives 1.5. Using
    ''' disposes the Graphics on return.
    ''' </summary>
    Public Function 解像度倍数取得(m As Form) As Double
        Using g As Graphics = Graphics.FromHwnd(m.Handle)
            Return g.DpiX / 96
        End Using
    End Function

    ''' <summary>
    ''' Three-character prefix (control character 31, "≡", tab) that marks clipboard text as menu
    ''' data. The clipboard helpers compare the first three characters of the clipboard text against
    ''' it.
    ''' </summary>
    Public Const Menuデータ識別符号 As String = ChrW(31) & "≡" & vbTab


    Public Function Clipboard_IsMenu() As Boolean
        Dim c As String = Clipboard.GetText()
        Return Left(c, 3) = Menuデータ識別符号
    End Function
    Public Function Clipboard_GetMenu() As String
        Dim c As String = Clipboard.GetText()
        ' Mid is 1-based, so Mid(c, 4) drops exactly the three marker characters. Clipboard text
        ' without the marker yields an empty string.
        If Left(c, 3) <> Menuデータ識別符号 Then Return ""
        Return Mid(c, 4)
    End Function
    ''' <summary>
    ''' The marker keeps the text non-empty, which Clipboard.SetText requires even when txt is
    ''' empty.
    ''' </summary>
    Public Sub Clipboard_SetMenu(ByVal txt As String)
        Clipboard.SetText(Menuデータ識別符号 & txt)
    End Sub
#End Region

#Region "textFile"
    Public Function TextReadUtf8(ByVal filepath As String) As String
        Return TextRead(filepath, Encoding.UTF8)
    End Function
    ''' <summary>
    ''' Any failure (missing file, denied access, bad path) is swallowed and returns an empty
    ''' string, so a caller cannot tell a missing file from an empty one.
    ''' </summary>
    Public Function TextRead(ByVal filepath As String, ByVal enco As Encoding) As String
        Dim text As String = ""
        Try

            ' This StreamReader constructor detects a byte-order mark, and a BOM in the file
            ' overrides enco.
            Using sr As New StreamReader(filepath, enco)
                text = sr.ReadToEnd()
            End Using
        Catch ex As Exception
            text = ""
        End Try
        Return text
    End Function
    Public Sub TextWriteUtf8(ByVal writeFilePath As String, 内容 As String)
        TextWrite(writeFilePath, 内容, Encoding.UTF8)
    End Sub

    ''' <summary>
    ''' Overwrites the file (append is False). Errors are only shown in a message box and not
    ''' rethrown, so the caller carries on as if the write succeeded. With Encoding.UTF8 the output
    ''' starts with a byte-order mark.
    ''' </summary>
    Public Sub TextWrite(ByVal writeFilePath As String, 内容 As String, enco As Encoding)
        Try
            Using sw As New StreamWriter(writeFilePath, False, enco)
                sw.Write(内容)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "TextWrite", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A digit string such as "1252" is passed to GetEncoding as an integer code page, other text
    ''' is treated as an encoding name, and empty text means UTF-8.
    ''' </summary>
    Public Function Getエンコード(ByVal エンコード名 As String) As Encoding
        If エンコード名 = "" Then Return Encoding.UTF8

        Try
            If IsNumeric(エンコード名) Then
                Dim i As Integer = Val(エンコード名)
                Return Encoding.GetEncoding(i)

            Else
                Return Encoding.GetEncoding(エンコード名)
            End If
        Catch ex As Exception
            例外停止(ex.Message)
        End Try
        ' Reached only when the lookup threw and 例外停止 returned.
        Return Encoding.Default
    End Function
#End Region

#Region "fileDelete"
    ''' <summary>
    ''' A missing file is ignored silently. Otherwise the file goes to the Recycle Bin, only error
    ''' dialogs appear, and a user cancel raises an exception that ends in the same message box.
    ''' </summary>
    Public Sub DeleteFile(ByVal path As String)
        If Not File.Exists(path) Then Exit Sub
        Try
            My.Computer.FileSystem.DeleteFile(path,
            FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.ThrowException)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "DeleteFile", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    Public Function ボリューム名からドライブ番号(ByVal ボリューム名 As String) As String
        ' Returns the drive letter of the first ready drive whose volume label equals the name,
        ' for example "D" from "D:\". An error on one drive only skips that drive, and no match or
        ' an overall failure returns an empty string.
        Try
            Dim drvs() As String = Directory.GetLogicalDrives
            For Each drv As String In drvs
                Try
                    Dim d As New DriveInfo(drv)
                    If d.IsReady Then
                        If d.VolumeLabel = ボリューム名 Then
                            Return Left(drv, 1)
                        End If
                    End If
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Replaces each character that is invalid in a file name with its full-width form, so "a:b"
    ''' becomes "a：b". Names with no invalid character are returned unchanged at once.
    ''' </summary>
    Public Function 禁止文字を全角化(ByVal fileName As String) As String
        Dim InvalidChars As Char() = Path.GetInvalidFileNameChars()
        If fileName.IndexOfAny(InvalidChars) < 0 Then Return fileName

        Dim c As Integer = Len(fileName)
        For i As Integer = 1 To c
            Dim chr As Char = Mid(fileName, i, 1)
            If InStr(New String(InvalidChars), chr) > 0 Then
                ' The Mid statement replaces in place with a single character, so the length and
                ' the loop bound stay valid.
                Mid(fileName, i, 1) = StrConv(chr, VbStrConv.Wide, 1041)
            End If
        Next
        Return fileName
    End Function

    ''' <summary>
    ''' Reverses 禁止文字を全角化 by narrowing the full-width forms of invalid characters, and it also turns
    ''' a plain backslash into "￥". The early return checks only for full-width characters, so a
    ''' name whose only special character is a backslash comes back unchanged.
    ''' </summary>
    Public Function 全角の禁止文字を半角化(ByVal fileName As String) As String
        Dim InvalidChars As String = New String(Path.GetInvalidFileNameChars())
        InvalidChars = StrConv(InvalidChars, VbStrConv.Wide, 1041)
        If fileName.IndexOfAny(InvalidChars.ToCharArray()) < 0 Then Return fileName

        Dim c As Integer = Len(fileName)
        For i As Integer = 1 To c
            Dim chr As Char = Mid(fileName, i, 1)
            Dim chr2 As String = ""
            If chr = "\" Then
                chr2 = "￥"
            ElseIf InStr(InvalidChars, chr) > 0 Then
                chr2 = StrConv(chr, VbStrConv.Narrow, 1041)
            End If
            If chr2 <> "" Then
                Mid(fileName, i, 1) = chr2
            End If
        Next
        Return fileName
    End Function

    ':::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    Public Function InputFilePath(ByVal path As String) As String
        ' An empty path starts the dialog in the Base settings folder. Otherwise the dialog starts
        ' in the file's own folder with its name preselected. Returns the chosen path, or an empty
        ' string on cancel.
        Dim s1 As String = ""
        Dim s2 As String
        If path = "" Then
            s2 = SettingsFolder_Base & "\" & ChrW(&H25A0)
        Else
            s2 = IO.Path.GetDirectoryName(path)
            s1 = IO.Path.GetFileName(path)
        End If

        Dim dlg As OpenFileDialog = New OpenFileDialog        ':::
        With dlg
            .FileName = s1                               'ファイル名
            .InitialDirectory = s2                    '開く場所指定
            .Filter = "すべてのファイル(*.*)|*.*|実行ファイル類(*.lnk;*.url;*.exe)|*.lnk;*.url;*.exe"
            ' FilterIndex is 1-based, so 2 preselects the .lnk/.url/.exe filter.
            .FilterIndex = 2
            .Title = "設定するファイルを選択してください"
            .RestoreDirectory = True '前回食参照したフォルダを記憶
            .CheckFileExists = True 'ファイル存在チェック
            .CheckPathExists = True 'フォルダ存在チェック
            If .ShowDialog() = DialogResult.OK Then
                Return .FileName
            End If
            Return ""
        End With
    End Function

    Public Sub Settingsフォルダを開く()
        ProcessStart(SettingsFolder)
    End Sub

    Public Sub スタートアップフォルダを開く()
        ProcessStart(Environment.GetFolderPath(Environment.SpecialFolder.Startup))
    End Sub

    Public Sub 説明書open()
        ProcessStart(Path.Combine(My.Application.Info.DirectoryPath, "doc\index.html"))
    End Sub

    Public Sub HtmlOpen(ByVal htmlName As String)
        ProcessStart(Path.Combine(My.Application.Info.DirectoryPath, "doc\" + htmlName + ".html"))
    End Sub

    ''' <summary>
    ''' Hands the path, URL or folder to Process.Start. Any failure is ignored silently, and the
    ''' cursor returns to the default either way.
    ''' </summary>
    Public Sub ProcessStart(ByVal cmd As String)
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Process.Start(cmd)
        Catch ex As Exception

        End Try
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Unlike the single-argument overload, this one shows errors to the user and leaves the cursor
    ''' alone.
    ''' </summary>
    Public Sub ProcessStart(ByVal exePath As String, ByVal param As String)

        Try
            Process.Start(exePath, param)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '''://////////////////////////////////////////////////////////////////////		
    Public Function コントロールキーが押されている() As Boolean
        ' The bitwise test counts Ctrl as pressed even while Shift or Alt are held too.
        Return (System.Windows.Forms.Control.ModifierKeys And Keys.Control) = Keys.Control
    End Function
    '''://////////////////////////////////////////////////////////////////////		
    Public Function マウスが範囲内である(ByVal fm As Form) As Boolean

        ' The hit area is the form's bounds extended 8 pixels above and 32 below: the origin moves
        ' up 8 and the height grows by 40.
        Dim r2 As New Rectangle
        r2.Location = fm.Location - New Size(0, 8)
        r2.Size = fm.Size + New Size(0, 40)

        Return r2.Contains(Windows.Forms.Cursor.Position)

    End Function
    '''://////////////////////////////////////////////////////////////////////		
    Public Sub Formをマウス位置に配置(ByVal fm As Form, ByVal クライアント領域上端からのY As Integer)
        ' Converts a Y measured from the client-area top into one from the outer top edge. If the
        ' window top is 31 pixels above the client area, PointToClient gives -31, so Y 10 becomes
        ' 41. The form is then centred horizontally on the cursor.
        Dim p As Integer = クライアント領域上端からのY - fm.PointToClient(fm.Location).Y


        Formをマウス位置に配置(fm, New Size(fm.Size.Width * 0.5, p))
    End Sub
    '''://////////////////////////////////////////////////////////////////////		
    Public Sub Formをマウス位置に配置(ByVal fm As Form, ByVal c As Control)
        ' Gets the control centre as an offset from the form's outer top-left, so placing the form
        ' puts that centre under the cursor. The cursor then snaps onto the centre, which also
        ' covers any shift made by clamping.
        Dim p As Point = fm.PointToScreen(c.Location + New Size(c.Width * 0.5, c.Height * 0.5)) - CType(fm.Location, Size)
        Formをマウス位置に配置(fm, p)
        マウスカーソル位置指定(c)
    End Sub
    ''''://////////////////////////////////////////////////////////////////////		
    Public Sub Formをマウス位置に配置(ByVal fm As Form, ByVal 相対point As Point)
        ' Puts the point 相対point, measured from the form's top-left, under the cursor and then
        ' clamps the form on-screen. The cursor itself is not moved.
        fm.Location = Windows.Forms.Cursor.Position - CType(相対point, Size)
        Formを画面内に収める(fm)


    End Sub

    ''' <summary>
    ''' Uses the control's parent, which must be a Form or the conversion fails. If clamping shifts
    ''' the form, the cursor moves by the same amount so it stays over the control.
    ''' </summary>
    Public Sub Formをマウス位置に配置(ByVal c As Control)
        Dim pFM As Form = c.Parent
        Dim p2 As Point = c.Location + New Size(c.Width * 0.5, c.Height * 0.5)
        p2 = pFM.PointToScreen(p2) - CType(pFM.Location, Size)
        pFM.Location = Windows.Forms.Cursor.Position - CType(p2, Size)

        Dim p3 As Point = pFM.Location      ':::
        Formを画面内に収める(pFM)
        If p3 <> pFM.Location Then
            Dim s As Size = pFM.Location - CType(p3, Size)
            マウスカーソル位置指定(Windows.Forms.Cursor.Position + s)
        End If
    End Sub
    '''://////////////////////////////////////////////////////////////////////		
    Public Sub マウスカーソル位置指定(ByVal c As Control)
        Dim c相対位置 As Point
        With c
            c相対位置.X = .Width / 2
            c相対位置.Y = .Height / 2
            c相対位置 = c.PointToScreen(c相対位置)
        End With
        マウスカーソル位置指定(c相対位置)
    End Sub
    Public Sub マウスカーソル位置指定(ByVal c As Control, ByVal 相対位置 As Point)
        マウスカーソル位置指定(c.PointToScreen(相対位置))
    End Sub
    '''://////////////////////////////////////////////////////////////////////		
    Public Sub マウスカーソル位置指定(ByVal 位置 As Point)
        Windows.Forms.Cursor.Hide()
        Windows.Forms.Cursor.Position = 位置
        Windows.Forms.Cursor.Show()
    End Sub

    '''://////////////////////////////////////////////////////////////////////		
    Public Sub 新Formを配置(ByVal myForm As Form, ByVal MyLocation As Point, ByVal newForm As Form)

        Dim newForm_rec As New Rectangle
        newForm_rec.Size = newForm.Size
        newForm_rec.Location = myForm.PointToScreen(MyLocation)


        枠を画面内に収める(myForm, newForm_rec)
        newForm.Location = newForm_rec.Location


    End Sub
    '''://////////////////////////////////////////////////////////////////////		
    Public Sub 新Formを右横に配置(ByVal myForm As Form, ByVal newForm As Form)

        ' Starts level with myForm's top and just past its right edge. Clamping may slide it back
        ' over myForm when the screen has no room.
        Dim newForm_rec As New Rectangle
        newForm_rec.Size = newForm.Size
        newForm_rec.Location = myForm.Location
        newForm_rec.X += myForm.Width
        枠を画面内に収める(myForm, newForm_rec)
        newForm.Location = newForm_rec.Location
    End Sub
    ''' <summary>
    ''' The offset uses newForm's width, so the new form's right edge meets myForm's left edge.
    ''' </summary>
    Public Sub 新Formを左横に配置(ByVal myForm As Form, ByVal newForm As Form)

        Dim newForm_rec As New Rectangle
        newForm_rec.Size = newForm.Size
        newForm_rec.Location = myForm.Location
        newForm_rec.X -= newForm.Width
        枠を画面内に収める(myForm, newForm_rec)
        newForm.Location = newForm_rec.Location
    End Sub

    ''' <summary>
    ''' The new form's top meets myForm's bottom edge, with the left edges aligned.
    ''' </summary>
    Public Sub 新Formを下に配置(ByVal myForm As Form, ByVal newForm As Form)

        Dim newForm_rec As New Rectangle            ':::新フォームの内矩形
        newForm_rec.Size = newForm.Size            ':::
        newForm_rec.Location = myForm.Location
        newForm_rec.Y += myForm.Height

        枠を画面内に収める(myForm, newForm_rec)            ':::
        newForm.Location = newForm_rec.Location            ':::


    End Sub
    ''' <summary>
    ''' The offset uses newForm's height, so its bottom edge meets myForm's top.
    ''' </summary>
    Public Sub 新Formを上に配置(ByVal myForm As Form, ByVal newForm As Form)
        Dim newForm_rec As New Rectangle
        newForm_rec.Size = newForm.Size
        newForm_rec.Location = myForm.Location
        newForm_rec.Y -= newForm.Height
        枠を画面内に収める(myForm, newForm_rec)
        newForm.Location = newForm_rec.Location

    End Sub

    ''' <summary>
    ''' Clamps a form's own bounds into the working area of its screen.
    ''' </summary>
    Public Sub Formを画面内に収める(ByVal fm As Form)
        Dim r As New Rectangle
        r.Location = fm.Location
        r.Size = fm.Size
        枠を画面内に収める(fm, r)            ':::
        fm.Location = r.Location

    End Sub

    ''' <summary>
    ''' Written by every 枠を画面内に収める call and read by 枠移動後マウス位置を修正する, so the correction reflects only
    ''' the most recent clamp.
    ''' </summary>
    Private WO_枠差異 As Point
    Private WO_is枠変更 As Boolean
    ''' <summary>
    ''' Shrinks the working area by the frame size so that width and height become the allowed range
    ''' for the top-left corner, then clamps X and Y into that range. Working area 0,0 1920x1040 and
    ''' a 400x300 frame at 1700,900 give ranges 0..1520 and 0..740, so the frame moves to 1520,740
    ''' with a shift of -180,-160.
    ''' </summary>
    Public Sub 枠を画面内に収める(ByVal fm As Form, ByRef 枠 As Rectangle)

        Dim aScrnRect As Rectangle = Screen.GetWorkingArea(fm)
        aScrnRect.Size -= 枠.Size
        Dim p0 As Point = 枠.Location

        枠.X = Math.Max(枠.X, aScrnRect.X)
        枠.X = Math.Min(枠.X, aScrnRect.X + aScrnRect.Width)
        枠.Y = Math.Max(枠.Y, aScrnRect.Y)
        枠.Y = Math.Min(枠.Y, aScrnRect.Y + aScrnRect.Height)
        WO_is枠変更 = p0 <> 枠.Location
        WO_枠差異 = 枠.Location - CType(p0, Size)


    End Sub

    ''' <summary>
    ''' Moves the cursor by the shift recorded in the last clamp so it keeps its place relative to
    ''' the moved frame. Does nothing if that clamp changed nothing.
    ''' </summary>
    Public Sub 枠移動後マウス位置を修正する()
        If WO_is枠変更 Then
            Dim c相対位置 As Point = System.Windows.Forms.Cursor.Position + CType(WO_枠差異, Size)
            マウスカーソル位置指定(c相対位置)
        End If
    End Sub

    ''' <summary>
    ''' Polls up to 40 times, 100 ms apart, with DoEvents in between, so it waits about 4 seconds at
    ''' most for every mouse button to be released. On timeout it beeps and returns False.
    ''' </summary>
    Public Function マウスボタンが押されていないのを待つ() As Boolean
        For i As Integer = 1 To 40
            If Windows.Forms.Control.MouseButtons = MouseButtons.None Then
                Return True
            End If
            System.Threading.Thread.Sleep(100)
            My.Application.DoEvents()

        Next
        Beep()
        Return False
    End Function
    ''' <summary>
    ''' CompareMethod.Text makes the match case-insensitive. The omitted Start and Count mean the
    ''' search starts at the first character and replaces every occurrence.
    ''' </summary>
    Public Function ReplaceText(ByVal 対象文字列 As String, 検索文字列 As String, 置換文字列 As String) As String
        Return Replace(対象文字列, 検索文字列, 置換文字列,,, CompareMethod.Text)
    End Function

    Public Sub 音()
        System.Media.SystemSounds.Asterisk.Play()
    End Sub

    ''' <summary>
    ''' Fills the list with an empty entry, A to Z, and then the three marks that When_キー_MouseDown
    ''' writes for the middle, back and forward buttons: 30 items, with index 0 empty.
    ''' </summary>
    Public Sub アクセスキーリストセット(ByVal cb As ComboBox)
        With cb
            .Items.Clear()
            .Items.Add("")
            For i As Integer = AscW("A") To AscW("Z")
                .Items.Add(ChrW(i).ToString)
            Next
            .Items.Add("㊥")
            .Items.Add("①")
            .Items.Add("②")
        End With
    End Sub
    '''://////////////////////////////////////////////////////////////////////		

    Public Sub BeepMsg(ByVal メッセージ As String, ByVal タイトル As String)
        Beep()
        MsgBoxOk(メッセージ, タイトル)
    End Sub

    ''' <summary>
    ''' ShowDialog does not dispose the form when it closes, so it is disposed explicitly here.
    ''' </summary>
    Public Sub MsgBoxOk(ByVal メッセージ As String, ByVal タイトル As String)
        Dim f As New Form_MsgBox(メッセージ, タイトル, MessageBoxButtons.OK)

        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' The result is read before disposal and returned for the caller to compare with OK or Cancel.
    ''' </summary>
    Public Function MsgBoxOkCancel(ByVal メッセージ As String, ByVal タイトル As String) As DialogResult
        Dim f As New Form_MsgBox(メッセージ, タイトル, MessageBoxButtons.OKCancel)
        Dim rvl As DialogResult = f.ShowDialog()
        f.Dispose()
        Return rvl

    End Function

    ''' <summary>
    ''' Writes an INI-style .url file: a [InternetShortcut] section with a URL key. Going through
    ''' TextWriteUtf8, it starts with a UTF-8 BOM and any write error appears only as a message box.
    ''' </summary>
    Public Sub URLショートカットの作成(ByVal shortcutPath As String, ByVal targetUrl As String)

        Dim sb As New StringBuilder
        sb.Append("[InternetShortcut]" & vbNewLine)
        sb.Append("URL=" & targetUrl & vbNewLine)
        TextWriteUtf8(shortcutPath, sb.ToString())


    End Sub

    ''' <summary>
    ''' Builds a .lnk through late-bound COM calls, setting target, arguments and working directory
    ''' before Save. Returns an empty string on success or the exception message on failure, so
    ''' callers test the result for emptiness.
    ''' </summary>
    Public Function Makeショートカットファイル(ByVal ショートカットのパス As String,
                                       ByVal ショートカットのリンク先 As String,
                                       ByVal パラメータ As String,
                                       ByVal 作業フォルダ As String) As String
        Try
            ' WScript.Shell オブジェクトの型オブジェクトを取得
            Dim shellType As Type = Type.GetTypeFromCLSID(New System.Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8"))

            ' WScript.Shell オブジェクトのインスタンスを取得
            Dim shell As Object
            shell = Activator.CreateInstance(shellType)

            ' ショートカットオブジェクトの生成
            Dim shortcutObj As Object
            shortcutObj = shellType.InvokeMember("CreateShortcut",
                                                 BindingFlags.InvokeMethod, Nothing,
                                                 shell, New Object() {ショートカットのパス})

            ' 各種プロパティの設定
            shellType.InvokeMember("TargetPath",
                                   BindingFlags.SetProperty, Nothing,
                                   shortcutObj, New Object() {ショートカットのリンク先})
            shellType.InvokeMember("Arguments",
                                   BindingFlags.SetProperty, Nothing,
                                   shortcutObj, New Object() {パラメータ})
            shellType.InvokeMember("WorkingDirectory",
                                   BindingFlags.SetProperty, Nothing,
                                   shortcutObj, New Object() {作業フォルダ})

            ' ショートカットの保存処理
            shellType.InvokeMember("Save",
                                   BindingFlags.InvokeMethod, Nothing,
                                   shortcutObj, Nothing)

            ' COM オブジェクトの解放
            Marshal.FinalReleaseComObject(shortcutObj)
            Marshal.FinalReleaseComObject(shell)
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""


    End Function

    ''' <summary>
    ''' Copies the loaded image into a new Bitmap while the stream is still open, so the result does
    ''' not depend on the stream after Using closes it. On error, BeepMsg shows the message with the
    ''' path as title, and Nothing is returned.
    ''' </summary>
    Public Function 画像読み込み(ByVal 画像パス As String) As Bitmap
        Try
            Using fs As New FileStream(画像パス, FileMode.Open, FileAccess.Read)
                Return New Bitmap(Image.FromStream(fs))
            End Using
        Catch ex As Exception
            BeepMsg(ex.Message, 画像パス)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Averages each channel, and the result is opaque whatever the inputs' alpha. (255,0,100) and
    ''' (0,0,51) give 127.5, 0 and 75.5, which CByte rounds half-to-even to 128, 0 and 76.
    ''' </summary>
    Public Function 色混合(ByVal cl1 As Color, ByVal cl2 As Color) As Color
        Dim R As Byte = CByte(cl1.R / 2 + cl2.R / 2)
        Dim G As Byte = CByte(cl1.G / 2 + cl2.G / 2)
        Dim B As Byte = CByte(cl1.B / 2 + cl2.B / 2)
        Return Color.FromArgb(R, G, B)
    End Function

    ''' <summary>
    ''' Splits at the first (with 後から, the last) character that appears in 区切候補. "a=b:c" with "=:" gives 前半 "a", 後半 "b:c"
    ''' and 区切記号 "=". Empty text keeps every default.
    ''' </summary>
    Public Class SplitAny記号
        Public 前半 As String = ""
        Public 後半 As String = ""
        Public 区切記号 As Char = " "
        Public 区切りが在った As Boolean = False
        Public Sub New(ByVal text As String, ByVal 区切候補 As String, Optional ByVal 後から As Boolean = False)

            If text = "" Then Exit Sub

            ' An empty 区切候補 matches nothing, so the whole text goes to 前半.
            Dim i As Integer = If(後から, text.LastIndexOfAny(区切候補.ToCharArray()), text.IndexOfAny(区切候補.ToCharArray()))
            If i < 0 Then
                区切りが在った = False
                前半 = text

            Else
                前半 = text.Substring(0, i)
                後半 = text.Substring(i + 1)
                区切記号 = text.Substring(i, 1)
                区切りが在った = True
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Splits at the first occurrence of a multi-character separator: "a::b::c" with "::" gives 前半
    ''' "a" and 後半 "b::c". An empty separator matches at index 0, giving an empty 前半, the whole text
    ''' as 後半, and 区切りが在った True.
    ''' </summary>
    Public Class Split2
        Private s0 As String = ""
        Private s1 As String = ""
        Public 区切りが在った As Boolean = False
        Public Sub New(ByVal text As String, ByVal 区切文字 As String)

            If text = "" Then Exit Sub

            Dim i As Integer = text.IndexOf(区切文字)
            If i >= 0 Then
                s0 = text.Substring(0, i)
                s1 = text.Substring(i + Len(区切文字))
                区切りが在った = True
            Else
                s0 = text
                s1 = ""
                区切りが在った = False
            End If

        End Sub
        Public Function 前半() As String
            Return s0
        End Function
        Public Function 後半() As String
            Return s1
        End Function
    End Class

    ''' <summary>
    ''' Calls the VB Right explicitly. It returns the whole string when n exceeds the length and an
    ''' empty string for Nothing, while a negative n throws.
    ''' </summary>
    Public Function B_Right(ByVal str As String, ByVal n As Integer) As String
        Return Microsoft.VisualBasic.Right(str, n)
    End Function
    Public Function B_Left(ByVal str As String, ByVal n As Integer) As String
        Return Microsoft.VisualBasic.Left(str, n)
    End Function
    ''' <summary>
    ''' A window found maximized is first restored and given a short pause. The source monitor is
    ''' the one containing the window's top-centre point. When none contains that point, or no
    ''' monitor lies in the requested direction, the primary screen is used instead.
    ''' </summary>
    Public Sub Monitor(ByVal hWnd As IntPtr, 指示方向 As String)

        Dim 最大化フラグ As Boolean = 最大化の時に通常モードに(hWnd)
        If 最大化フラグ = True Then
            'アニメーション効果用
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        End If


        ' Uses full Bounds rather than working areas, so the taskbar area is not avoided.
        Dim monitorRc(Screen.AllScreens.Length - 1) As Rectangle
        For i As Integer = 0 To Screen.AllScreens.Length - 1
            monitorRc(i) = Screen.AllScreens(i).Bounds
        Next i


        Dim rect As Rectangle = GetWindowRectangle(hWnd)
        Dim rP As New Point
        ' Top-centre of the window: left 100, width 800 and top 50 give 500,50.
        rP.X = rect.Left + rect.Width * 0.5
        rP.Y = rect.Top

        Dim i元monitor As Integer = -1
        For i As Integer = 0 To monitorRc.Length - 1
            If monitorRc(i).Contains(rP) Then
                i元monitor = i
                Exit For
            End If
        Next

        Dim r元monitor As Rectangle
        If i元monitor < 0 Then
            r元monitor = Screen.PrimaryScreen.Bounds
        Else
            r元monitor = monitorRc(i元monitor)
        End If

        ' Clamping to the source monitor first keeps the offset inside that monitor before it is
        ' carried over.
        Window調整(r元monitor, rect)

        Dim iTarget As Integer = 該当monitor検索(monitorRc, r元monitor, 指示方向)
        Dim rTarget As Rectangle
        If iTarget < 0 Then
            rTarget = Screen.PrimaryScreen.Bounds
        Else
            rTarget = monitorRc(iTarget)
        End If

        ' A window at 2100,100 on a monitor at 1920,0 keeps offset 180,100. Moving to a monitor at
        ' 0,0 places it at 180,100, and the second clamp then fits it to that screen.
        rect.Location = rTarget.Location + CType(rect.Location - CType(r元monitor.Location, Size), Size) '相対移動
        Window調整(rTarget, rect)

        SetWindowPos(hWnd, rect.X, rect.Y, rect.Width, rect.Height)

        If 最大化フラグ = True Then
            My.Application.DoEvents()
            System.Threading.Thread.Sleep(100)
            ' Runs only when 最大化フラグ was set, after another pause that lets the move settle.
            ShowWindowAsync(hWnd, 3)
        End If

    End Sub

    ''' <summary>
    ''' Only monitors whose top-left lies strictly on the requested side of the source's top-left
    ''' are candidates, which excludes the source itself. The score counts distance along the
    ''' direction once and sideways offset four times. For "→" from 0,0, a monitor at 1920,0 scores
    ''' 1920 and one at 1920,1080 scores 6240, so the first wins. An unknown direction string or no
    ''' candidate gives -1.
    ''' </summary>
    Private Function 該当monitor検索(ByRef rec() As Rectangle, 元rec As Rectangle, 指示方向 As String) As Integer

        Dim horizontal As Boolean
        Dim plus As Boolean
        Select Case 指示方向
            Case "↑"
                horizontal = False
                plus = False
            Case "↓"
                horizontal = False
                plus = True
            Case "←"
                horizontal = True
                plus = False
            Case "→"
                horizontal = True
                plus = True
            Case Else
                Return -1
        End Select

        ' A score must be below this starting bound to be chosen, and the first monitor with the
        ' lowest score wins ties.
        Dim Score_Min As Integer = 999999
        Dim result As Integer = -1
        For i As Integer = 0 To rec.Length - 1
            Dim rec2 As Rectangle = rec(i)

            Dim 移動量x As Integer = rec2.Left - 元rec.Left
            Dim 移動量y As Integer = rec2.Top - 元rec.Top

            Dim 移動量 As Integer = If(horizontal, 移動量x, 移動量y)
            Dim within As Boolean = If(plus, 移動量 > 0, 移動量 < 0)
            If within Then
                Dim 距離x As Integer = Math.Abs(移動量x)
                Dim 距離y As Integer = Math.Abs(移動量y)

                Dim Score As Integer
                If horizontal Then
                    Score = 距離x + 距離y * 4

                Else
                    Score = 距離y + 距離x * 4

                End If

                If Score < Score_Min Then
                    Score_Min = Score
                    result = i
                End If
            End If
        Next
        Return result

    End Function

    '''://////////////////////////////////////////////////////////////////////		
    Private Sub Window調整(scr As Rectangle, ByRef winrec As Rectangle)
        ' Pushes the window right and down into scr, shrinks it to fit, then pulls it back left
        ' and up by any overflow. With scr 0,0 1920x1080, a 400x300 window at 1800,-20 goes to
        ' 1800,0, then moves left by 280 to 1520,0.
        winrec.X = Math.Max(winrec.X, scr.X)
        winrec.Y = Math.Max(winrec.Y, scr.Y)

        winrec.Width = Math.Min(winrec.Width, scr.Width)
        winrec.Height = Math.Min(winrec.Height, scr.Height)

        winrec.X -= Math.Max(0, (winrec.X + winrec.Width) - (scr.X + scr.Width))
        winrec.Y -= Math.Max(0, (winrec.Y + winrec.Height) - (scr.Y + scr.Height))

    End Sub
    ''' <summary>
    ''' Writes the same marks that アクセスキーリストセット adds last. Other buttons leave the text unchanged.
    ''' </summary>
    Public Sub When_キー_MouseDown(ByVal cb As ComboBox, e As MouseEventArgs)
        With cb
            Select Case e.Button
                Case MouseButtons.Middle
                    .Text = "㊥"
                Case MouseButtons.XButton1 'サイドバックボタン
                    .Text = "①"
                Case MouseButtons.XButton2  'サイドフォワードボタン
                    .Text = "②"
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns the text from index p up to, but not including, the next 迄, or to the end when there
    ''' is none. A p at or past the end gives an empty string. "key=val;x" with p 4 and ';' gives
    ''' "val".
    ''' </summary>
    Public Function Get範囲内文字列(ByVal 文字列 As String, ByVal p As Integer, ByVal 迄 As Char) As String
        If p >= 文字列.Length Then Return ""
        Dim i As Integer = 文字列.IndexOf(迄, p)
        If i < 0 Then
            Return 文字列.Substring(p)
        Else
            Return 文字列.Substring(p, i - p)

        End If
    End Function

    ''' <summary>
    ''' ToLower makes the check case-insensitive, so "photo.JPG" is true, while ".tif" or a missing
    ''' extension is false.
    ''' </summary>
    Public Function Is画像拡張子(ByVal path As String) As Boolean
        Select Case IO.Path.GetExtension(path).ToLower
            Case ".jpg", ".jpeg",
             ".png", ".gif", ".bmp"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Assigns the new image before disposing the old one, so the control never holds a disposed
    ''' image. The PictureBox takes over newimg, and newimg must not be the image it already shows,
    ''' since that one is disposed.
    ''' </summary>
    Public Sub SetPictureBoxImage(ByVal picbox As PictureBox, ByVal newimg As Image)
        Dim oldimg As Image = picbox.Image
        picbox.Image = newimg
        If IsNothing(oldimg) = False Then
            oldimg.Dispose()

        End If

    End Sub
End Module
