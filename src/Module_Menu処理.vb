' Handles menu support: it builds menu file paths under the settings folder, keeps one key-name
' helper form open beside its caller, converts tab-separated menu lines to items and back, and
' temporarily highlights a menu item. The helper form is reused while its open flag is set, and
' only its close callback clears that flag.
Option Strict On
Option Explicit On
Option Infer Off

Module Module_Menu処理
    Public Function GetMenuFilePath(MenuPath指令 As String) As String
        Try
            ' If Path.Combine throws, an empty string is returned instead.
            Return System.IO.Path.Combine(SettingsFolder_Base, MenuPath指令 & ".M.utf8")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private FormKey名入力 As Form_Key名入力
    Private FormKey名入力isOpen As Boolean = False
    Public Sub キー機能入力補助(MeForm As Form, TextBox機能設定 As TextBox)
        If FormKey名入力isOpen = False Then
            FormKey名入力isOpen = True
            FormKey名入力 = New Form_Key名入力
            新Formを右横に配置(MeForm, FormKey名入力)
            With FormKey名入力
                ' Clearing the flag on close makes the next call create a fresh form rather than
                ' reuse a closed one.
                .CallBackWhenClose = Sub(s) キー機能入力補助End()
            End With
        End If
        ' An open helper is handed to the text box and form that call it now.
        FormKey名入力.Owner = MeForm
        FormKey名入力.対象TextBox = TextBox機能設定
        FormKey名入力.Show()
    End Sub

    Sub キー機能入力補助End()
        FormKey名入力isOpen = False
    End Sub

    Public Function Getメニュー指示名(path As String) As String
        Return Get拡張子除去Path(Get拡張子除去Path(Get短縮パス(path)))
    End Function

    Public Class Menu項目
        Public キー As String = "" '   キー名
        Public 項目名 As String = "" '  メニュー項目に表示する名前
        Public 機能記号 As String = "" '機能記号
        Public 機能文字列 As String = "" '機能内容
        Public 条件式 As String = "" ' 条件式

        Public Sub New()
        End Sub
        Public Sub New(lin As String)
            If lin = "" Then Exit Sub
            ' Fields are key, label, function and condition; fields missing from a short line stay
            ' "".
            Dim ss As String() = Split(lin.TrimEnd(), vbTab)
            Dim cnt As Integer = ss.Length
            If cnt > 0 Then キー = ss(0)
            If cnt > 1 Then 項目名 = ss(1)
            If cnt > 2 Then
                Dim ss2 As String = ss(2)
                機能記号 = B_Left(ss2, 1)
                ' A "_" prefix marks a two-character symbol, so the text starts one character
                ' later: with "_X abc", the text is Mid from position 4, giving "abc".
                If 機能記号 = "_" Then
                    機能記号 = B_Left(ss2, 2)
                    機能文字列 = Mid(ss2, 4)
                Else
                    機能文字列 = Mid(ss2, 3)
                End If
                機能文字列 = 単行縮dataの展開(機能文字列)
            End If
            If cnt > 3 Then 条件式 = ss(3)
        End Sub
        Public Function To行() As String
            ' Writes the symbol, then a space, then the compressed text, so that the constructor
            ' can read the line back.
            Return キー & vbTab & 項目名 &
                vbTab & 機能記号 & " " & 単行縮dataへの圧縮(機能文字列) & vbTab &
                条件式 & vbCrLf
        End Function
    End Class

    Public Class S_選択色保持
        Private TsmiSave As ToolStripMenuItem
        Private BackColor As Color
        Public Sub New()
        End Sub

        Public Sub 色付(tsmi As ToolStripMenuItem)
            Me.TsmiSave = tsmi
            Me.BackColor = tsmi.BackColor
            ' The old colour is stored before the change so 戻す can restore it; only the last item
            ' passed in is remembered.
            tsmi.BackColor = Color.FromArgb(&HFF80E0D0)
        End Sub

        Public Sub 戻す()
            ' Calling 戻す before 色付 leaves TsmiSave as Nothing, and the Catch swallows the
            ' resulting error.
            Try
                TsmiSave.BackColor = BackColor
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Module
