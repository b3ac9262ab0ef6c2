Imports System.IO

''' <summary>
''' How the launcher draws its grid and buttons. One definition is one file
''' SettingsFolder_LauncherButtonDef\定義名.tsv in UTF-8, a "member TAB value" line per member.
''' The starting values are those of the Formランチャボタン表現 designer.
''' State 0 is an empty cell, 1 a folder, 2 an ordinary item and 3 a function file.
''' </summary>
Public Class Classランチャ_ボタン情報
    ''' <summary>
    ''' 説明 is written through 単行縮dataへの圧縮 and read back through 単行縮dataの展開, so the two functions
    ''' must stay a matching pair.
    ''' </summary>
    Public 説明 As String = ""
    ''' <summary>
    ''' 格子幅 and 枠幅 are read back with Val, so any text that does not start with a number gives 0.
    ''' </summary>
    Public 格子幅 As Integer = 1
    Public 格子色 As Color = Color.Silver
    Public 枠色 As Color = Color.Gray
    Public 枠幅 As Integer = 1
    ''' <summary>
    ''' The number at the end of each colour name is the cell state. Only states 1 to 3 have a text
    ''' colour, because state 0 is an empty cell.
    ''' </summary>
    Public backColor0 As Color = Color.AliceBlue
    Public backColor1 As Color = Color.LightYellow
    Public backColor2 As Color = Color.White
    Public backColor3 As Color = Color.White
    Public foreColor1 As Color = Color.Black
    Public foreColor2 As Color = Color.Black
    Public foreColor3 As Color = Color.Black
    Public FlatStyle As System.Windows.Forms.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Public TextImageRelation As System.Windows.Forms.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Public ImageAlign As ContentAlignment = ContentAlignment.MiddleLeft
    Public textAlign As ContentAlignment = ContentAlignment.MiddleRight

    Private Const 拡張子 As String = ".tsv"

    Private Function GetPath(定義名 As String) As String
        ' For example, the definition name 標準 gives SettingsFolder_LauncherButtonDef\標準.tsv.
        Return Path.Combine(SettingsFolder_LauncherButtonDef, 定義名 & 拡張子)
    End Function

    Public Function Exist(定義名 As String) As Boolean
        Return File.Exists(GetPath(定義名))
    End Function

    ''' <summary>
    ''' A missing file returns False and leaves every member as it was. Members missing from the
    ''' file keep their values too.
    ''' </summary>
    Public Function 読込(定義名 As String) As Boolean
        Dim filePath = GetPath(定義名)
        If Not File.Exists(filePath) Then Return False
        ' 書込 ends every line with vbCrLf, so splitting on vbCrLf leaves one empty string at the
        ' end. That string matches no Case and is ignored.
        Dim lines() As String = Split(TextReadUtf8(filePath), vbCrLf)
        For Each line In lines
            ' Split2 cuts the line at vbTab. 前半 is matched against the member names that 書込
            ' writes, and 後半 is the value.
            Dim s = New Split2(line, vbTab)
            Dim v As String = s.後半
            ' Names are matched by text, not by position, so lines can come in any order. An
            ' unknown name is skipped, and if a name appears twice the later line wins.
            Select Case s.前半
                Case "説明" : 説明 = 単行縮dataの展開(v)
                ' Val returns a Double, which is rounded when stored in the Integer. For example,
                ' "2.6" gives 3.
                Case "格子幅" : 格子幅 = Val(v)
                ' FromHtml reads back the colour name or #RRGGBB text that ToHtml writes. Text it
                ' cannot parse raises an exception, and members already read keep their new
                ' values.
                Case "格子色" : 格子色 = ColorTranslator.FromHtml(v)
                Case "枠色" : 枠色 = ColorTranslator.FromHtml(v)
                Case "枠幅" : 枠幅 = Val(v)
                Case "backColor0" : backColor0 = ColorTranslator.FromHtml(v)
                Case "backColor1" : backColor1 = ColorTranslator.FromHtml(v)
                Case "backColor2" : backColor2 = ColorTranslator.FromHtml(v)
                Case "backColor3" : backColor3 = ColorTranslator.FromHtml(v)
                Case "foreColor1" : foreColor1 = ColorTranslator.FromHtml(v)
                Case "foreColor2" : foreColor2 = ColorTranslator.FromHtml(v)
                Case "foreColor3" : foreColor3 = ColorTranslator.FromHtml(v)
                ' Unlike the other enum members, FlatStyle is stored as its English enum name.
                Case "FlatStyle" : FlatStyle = FlatStyle_FromString(v)
                Case "TextImageRelation" : TextImageRelation = TextimageRelation_FromString(v)
                Case "ImageAlign" : ImageAlign = ContentAlignment_FromString(v)
                Case "textAlign" : textAlign = ContentAlignment_FromString(v)
            End Select
        Next
        ' Returns True even when no line matched a member, for example with an empty file.
        Return True
    End Function

    ''' <summary>
    ''' Enum values are written as the texts of the Formランチャボタン表現 drop-downs.
    ''' </summary>
    Public Sub 書込(定義名 As String)
        ' The lines are written in the same order as the fields. 読込 does not depend on this order.
        Dim Sb As New System.Text.StringBuilder()
        Sb.Append("説明" & vbTab & 単行縮dataへの圧縮(説明) & vbCrLf)
        Sb.Append("格子幅" & vbTab & 格子幅 & vbCrLf)
        Sb.Append("格子色" & vbTab & ColorTranslator.ToHtml(格子色) & vbCrLf)
        Sb.Append("枠色" & vbTab & ColorTranslator.ToHtml(枠色) & vbCrLf)
        Sb.Append("枠幅" & vbTab & 枠幅 & vbCrLf)
        Sb.Append("backColor0" & vbTab & ColorTranslator.ToHtml(backColor0) & vbCrLf)
        Sb.Append("backColor1" & vbTab & ColorTranslator.ToHtml(backColor1) & vbCrLf)
        Sb.Append("backColor2" & vbTab & ColorTranslator.ToHtml(backColor2) & vbCrLf)
        Sb.Append("backColor3" & vbTab & ColorTranslator.ToHtml(backColor3) & vbCrLf)
        Sb.Append("foreColor1" & vbTab & ColorTranslator.ToHtml(foreColor1) & vbCrLf)
        Sb.Append("foreColor2" & vbTab & ColorTranslator.ToHtml(foreColor2) & vbCrLf)
        Sb.Append("foreColor3" & vbTab & ColorTranslator.ToHtml(foreColor3) & vbCrLf)
        ' ToString gives Flat, Popup, Standard or System. FlatStyle_FromString has no case for
        ' System, so System reads back as Flat.
        Sb.Append("FlatStyle" & vbTab & FlatStyle.ToString & vbCrLf)
        Sb.Append("TextImageRelation" & vbTab & TextimageRelation_toString(TextImageRelation) & vbCrLf)
        Sb.Append("ImageAlign" & vbTab & ContentAlignment_toString(ImageAlign) & vbCrLf)
        Sb.Append("textAlign" & vbTab & ContentAlignment_toString(textAlign) & vbCrLf)
        ' Replaces the whole file, so every member is written each time.
        TextWriteUtf8(GetPath(定義名), Sb.ToString)
    End Sub

    ''' <summary>
    ''' Lists the definition names, the file names in SettingsFolder_LauncherButtonDef without
    ''' their extension, as Formランチャ設定 does.
    ''' </summary>
    Public Sub SetComboBox(cb As ComboBox)
        ' Every file in the folder is listed, whatever its extension. A name that comes from a
        ' file not ending in .tsv fails Exist and 読込.
        Dim files = Directory.GetFiles(SettingsFolder_LauncherButtonDef)
        cb.Items.Clear()
        For Each f In files
            cb.Items.Add(Path.GetFileNameWithoutExtension(f))
        Next
    End Sub

    ''' <summary>
    ''' Unknown text gives the designer's Flat.
    ''' </summary>
    Public Function FlatStyle_FromString(s As String) As System.Windows.Forms.FlatStyle
        Select Case s
            Case "Popup" : Return System.Windows.Forms.FlatStyle.Popup
            Case "Standard" : Return System.Windows.Forms.FlatStyle.Standard
        End Select
        Return System.Windows.Forms.FlatStyle.Flat
    End Function

    ''' <summary>
    ''' The text says where the icon sits against the text: 重 on it, 上 above, 下 below, 左 before
    ''' and 右 after.
    ''' </summary>
    Public Function TextimageRelation_toString(t As System.Windows.Forms.TextImageRelation) As String
        ' ImageBeforeText falls through to 左, like any value not listed.
        ' TextimageRelation_FromString turns 左 back into ImageBeforeText, so every value survives
        ' a round trip.
        Select Case t
            Case System.Windows.Forms.TextImageRelation.Overlay : Return "重"
            Case System.Windows.Forms.TextImageRelation.ImageAboveText : Return "上"
            Case System.Windows.Forms.TextImageRelation.TextAboveImage : Return "下"
            Case System.Windows.Forms.TextImageRelation.TextBeforeImage : Return "右"
        End Select
        Return "左"
    End Function

    ''' <summary>
    ''' Unknown text gives the designer's 左, ImageBeforeText.
    ''' </summary>
    Public Function TextimageRelation_FromString(s As String) As System.Windows.Forms.TextImageRelation
        Select Case s
            Case "重" : Return System.Windows.Forms.TextImageRelation.Overlay
            Case "上" : Return System.Windows.Forms.TextImageRelation.ImageAboveText
            Case "下" : Return System.Windows.Forms.TextImageRelation.TextAboveImage
            Case "右" : Return System.Windows.Forms.TextImageRelation.TextBeforeImage
        End Select
        Return System.Windows.Forms.TextImageRelation.ImageBeforeText
    End Function

    ''' <summary>
    ''' MiddleCenter falls through to 中央. These texts are the same ones ContentAlignment_FromString
    ''' reads, so for example TopCenter gives 上 and reads back as TopCenter. Here 上 means TopCenter,
    ''' while in the TextImageRelation texts 上 means ImageAboveText.
    ''' </summary>
    Public Function ContentAlignment_toString(a As ContentAlignment) As String
        Select Case a
            Case ContentAlignment.TopLeft : Return "左上"
            Case ContentAlignment.TopCenter : Return "上"
            Case ContentAlignment.TopRight : Return "右上"
            Case ContentAlignment.MiddleLeft : Return "左"
            Case ContentAlignment.MiddleRight : Return "右"
            Case ContentAlignment.BottomLeft : Return "左下"
            Case ContentAlignment.BottomCenter : Return "下"
            Case ContentAlignment.BottomRight : Return "右下"
        End Select
        Return "中央"
    End Function

    ''' <summary>
    ''' Unknown text gives 中央, MiddleCenter.
    ''' </summary>
    Public Function ContentAlignment_FromString(s As String) As ContentAlignment
        Select Case s
            Case "左上" : Return ContentAlignment.TopLeft
            Case "上" : Return ContentAlignment.TopCenter
            Case "右上" : Return ContentAlignment.TopRight
            Case "左" : Return ContentAlignment.MiddleLeft
            Case "右" : Return ContentAlignment.MiddleRight
            Case "左下" : Return ContentAlignment.BottomLeft
            Case "下" : Return ContentAlignment.BottomCenter
            Case "右下" : Return ContentAlignment.BottomRight
        End Select
        Return ContentAlignment.MiddleCenter
    End Function
End Class
