'起動フォーム。表示されず、SetWindow枠 で対象ウィンドウの枠として使われる
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        初期データread()
        ' The drag and pop forms are shown once, which creates them, and then hidden until they
        ' are needed.
        FmDrg = New Formドラッグ表現
        FmDrg.Show()
        FmDrg.Visible = False
        FmPop = New FormPop
        FmPop.Show()
        FmPop.Visible = False
        M_clsMouseHook.HookMouse()
        ' When SettingsFolder_KeyButton holds no files, the settings form opens at startup.
        If IO.Directory.GetFiles(SettingsFolder_KeyButton).Length = 0 Then Form設定呼出Open(IntPtr.Zero)
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Visible = False
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        M_clsMouseHook.UnhookMouse()
    End Sub
End Class
