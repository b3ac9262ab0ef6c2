'基本設定: ドラッグ幅、メニューの画像サイズ、設定フォルダ
Public Class Form基本設定

    Private Sub Form基本設定_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Formをマウス位置に配置(Me, -16)
        With My.Settings
            ' FormPop uses at least 10, which is also the box's minimum.
            NumericUpDownドラッグ幅.Value = Math.Max(.DragWidth, 10)
            NumericUpDownメニュー画像幅.Value = .MenuImageSize.Width
            NumericUpDownメニュー画像高さ.Value = .MenuImageSize.Height
            CheckBox規定のsettingFolder.Checked = .規定のsettingFolder
            TextBoxSettingFolder.Text = .SettingFolder
        End With
        フォルダ指定の表示()
    End Sub

    Private Sub CheckBox規定のsettingFolder_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox規定のsettingFolder.CheckedChanged
        フォルダ指定の表示()
    End Sub

    Private Sub フォルダ指定の表示()
        ' The folder is used only when the default folder is not (Module1.GetSettingsFolder).
        Dim 指定 As Boolean = Not CheckBox規定のsettingFolder.Checked
        TextBoxSettingFolder.Enabled = 指定
        Button参照.Enabled = 指定
    End Sub

    Private Sub Button参照_Click(sender As Object, e As EventArgs) Handles Button参照.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = TextBoxSettingFolder.Text
            If dlg.ShowDialog() = DialogResult.OK Then
                TextBoxSettingFolder.Text = dlg.SelectedPath
            End If
        End Using
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The folder in use as GetSettingsFolder picks it from the settings: "" means the default.
        Dim 旧folder As String = If(My.Settings.規定のsettingFolder, "", My.Settings.SettingFolder)
        Dim 新folder As String = If(CheckBox規定のsettingFolder.Checked, "", TextBoxSettingFolder.Text)

        With My.Settings
            .DragWidth = CInt(NumericUpDownドラッグ幅.Value)
            .MenuImageSize = New Size(CInt(NumericUpDownメニュー画像幅.Value), CInt(NumericUpDownメニュー画像高さ.Value))
            .規定のsettingFolder = CheckBox規定のsettingFolder.Checked
            .SettingFolder = TextBoxSettingFolder.Text
            .Save()
        End With

        ' Applied to the running program: the popup's drag range, the arrows window, and the
        ' settings folder with everything read from it.
        FmPop.判定範囲設定()
        FmDrg.外見形成()
        If 新folder <> 旧folder Then SettingFolder_設定(新folder)

        Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub
End Class
