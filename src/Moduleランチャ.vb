Imports System.IO

Module Moduleランチャ
    ''' <summary>
    ''' The content of an ".L.utf8" file, or the argument of launcher, names a folder relative to
    ''' SettingsFolder_Launcher, or a full path, which Path.Combine keeps as it is. "" gives the
    ''' launcher root. Spaces and line breaks around the text are dropped.
    ''' </summary>
    Public Function GetLauncherFolderPath(text As String) As String
        Return Path.Combine(SettingsFolder_Launcher, If(text, "").Trim())
    End Function

    ''' <summary>
    ''' Opens a launcher window on the folder, with an empty folder history. Formランチャ_Load
    ''' places it at the pointer, and closes it with a message when the folder is missing.
    ''' </summary>
    Public Sub OpenLauncher(text As String)
        With New Formランチャ
            .Owner = Form1
            .ランチャフォルダ = GetLauncherFolderPath(text)
            .ランチャフォルダ履歴 = New List(Of String)
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' One value of a "!mouset.tsv" line, such as "Meiryo UI, 9pt, style=Bold", with no tab or
    ''' line break.
    ''' </summary>
    Public Function FontToString(f As Font) As String
        Return New FontConverter().ConvertToInvariantString(f)
    End Function

    ''' <summary>
    ''' Empty or unreadable text gives the default control font.
    ''' </summary>
    Public Function StringToFont(s As String) As Font
        Try
            Dim f As Font = New FontConverter().ConvertFromInvariantString(s)
            If f IsNot Nothing Then Return f
        Catch ex As Exception
        End Try
        Return Control.DefaultFont
    End Function
End Module
