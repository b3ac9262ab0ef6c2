''' <summary>
''' Lists the registered process names and lets the user edit or delete one. On load it preselects
''' 初期選択 unless that is "＊". The edit and delete buttons are shown when an item is selected and
''' hidden when none is. Double-click, the buttons and the menu items all go through the shared 編集
''' and 削除 routines.
''' </summary>
Public Class Form設定MB管理
    Public 初期選択 As String

    Private Sub Form設定MB管理_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Module呼出.Ks_登録済プロセス名リスト(ListBox1)

        If 初期選択 <> "＊" Then
            ListBox1.SelectedItem = 初期選択
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim sw As Boolean = ListBox1.SelectedIndex >= 0
        Button削除.Visible = sw
        Button編集.Visible = sw
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        編集()
    End Sub

    Private Sub Button編集_Click(sender As Object, e As EventArgs) Handles Button編集.Click
        編集()
    End Sub

    Private Sub Button削除_Click(sender As Object, e As EventArgs) Handles Button削除.Click
        削除()
    End Sub

    Private Sub 削除()
        ' The entry leaves the list before Module呼出 deletes its registration.
        Dim pname As String = ListBox1.SelectedItem
        ListBox1.Items.Remove(pname)

        Module呼出.Ks_削除(pname)
    End Sub

    Private Sub ToolStripMenuItem削除_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem削除.Click
        削除()
    End Sub

    Private Sub ToolStripMenuItem編集_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem編集.Click
        編集()
    End Sub

    Private Sub Button共通設定_Click(sender As Object, e As EventArgs)
        ' Clearing the selection first fires SelectedIndexChanged, which hides the edit and delete
        ' buttons while the common settings are open.
        ListBox1.SelectedIndex = -1
        共通呼び出し設定()
    End Sub

    ''' <summary>
    ''' The selected process name is passed as both arguments.
    ''' </summary>
    Private Sub 編集()
        呼び出し設定(ListBox1.Text, ListBox1.Text)

    End Sub

End Class
