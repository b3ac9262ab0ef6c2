''' <summary>
''' Shows which window a settings action would target and opens the common, per-application,
''' per-title or per-class settings dialogs for it. Target details come either from a window handle
''' through 初期情報設定 or as ready-made strings through 情報表示する. Both then recolor the fields through
''' 表示色設定. The form keeps FM設定呼出_isOpen true while it is open and sets TopMost on every activation.
''' Each dialog button clears TopMost before opening another form, so that form can come to the
''' front.
''' </summary>
Public Class Form設定
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub 情報表示する(クラス名 As String, タイトル名 As String, アプリ名 As String)
        'タイトルバーの帘をめくった時に表示しようとすると設定ボタンクリックに成功しないことから
        If マウス位置がこのwindow範囲である() Then Return
        TextBox_アプリクラス別.Text = クラス名
        TextBox_タイトル別.Text = タイトル名
        TextBox_アプリ別.Text = アプリ名
        表示色設定()
    End Sub

    Public Sub 初期情報設定(hwnd As IntPtr)
        TextBox_アプリ別.Text = ProcessNameを取得する(hwnd)
        TextBox_アプリクラス別.Text = GetClassName(hwnd)
        'GetAncestor: Retrieves the handle to the ancestor of the specified window. 最上位窓の取得(2)
        Dim p As IntPtr = GetAncestor(hwnd, Win32API.GA_ROOT)
        ' The title is read from the top-level ancestor, so a handle to a child control still
        ' yields the caption of its main window.
        TextBox_タイトル別.Text = GetWindowText(p)
        表示色設定()
    End Sub

    ''' <summary>
    ''' Compares the cursor's screen position with the form's outer bounds, title bar and border
    ''' included. Following Rectangle.Contains, a point on the right or bottom edge counts as
    ''' outside.
    ''' </summary>
    Private Function マウス位置がこのwindow範囲である() As Boolean
        Dim myRectangle As New Rectangle
        myRectangle.Location = Me.Location
        myRectangle.Size = Me.Size
        Dim x As Point = Cursor.Position  '取得したマウスの座標を代入する

        'マウスがオブジェクトに乗ってる場合Trueって返る笑
        If myRectangle.Contains(x) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub 表示色設定()
        表示色設定("", TextBox_アプリ別, Button個別設定)
    End Sub


    ''' <summary>
    ''' Blue text with a black-on-gainsboro button means Ks_Exist found a key built from prefix s
    ''' plus the box text. Teal text with a gray-on-aliceblue button means it did not. The
    ''' parameterless overload checks the per-application box alone.
    ''' </summary>
    Public Sub 表示色設定(s As String, tb As TextBox, b As Button)
        If Ks_Exist(s & tb.Text) Then
            tb.ForeColor = System.Drawing.Color.Blue
            b.ForeColor = System.Drawing.Color.Black
            b.BackColor = System.Drawing.Color.Gainsboro
        Else
            tb.ForeColor = System.Drawing.Color.Teal
            b.ForeColor = System.Drawing.Color.Gray
            b.BackColor = System.Drawing.Color.AliceBlue
        End If
    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FM設定呼出_isOpen = True
        'メニューがアクティブウィンドウとして有効となっている場合、マウスカーソルの現在の位置のデスクトップ座標を返します
        '座標を現在位置の真下に
        Me.Location = MousePosition - New Size(Button共通設定.Left + Button共通設定.Width * 0.5, SystemInformation.CaptionHeight * 0.5)
        再Hook()
        Formを画面内に収める(Me)
        Button共通設定.Select() 'フォーカスのリセット
    End Sub

    Private Sub FormMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FM設定呼出_isOpen = False
    End Sub

    Private Sub Button終了_Click(sender As Object, e As EventArgs) Handles Button終了.Click
        Me.Close()
        Form1.Close()
    End Sub
    Private Sub Button基本設定_Click(sender As Object, e As EventArgs) Handles Button基本設定.Click
        Me.TopMost = False
        基本設定を開く()
    End Sub
    Public Sub 基本設定を開く()
        Dim fm As New Form基本設定
        fm.Show()
    End Sub

    Private Sub Form設定呼出_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.TopMost = True 'OFFのままだと、ボタンを推した後、設定画面が全面に出てこないことがある
    End Sub

    Private Sub PictureBox_Help_Click(sender As Object, e As EventArgs) Handles PictureBox_Help.Click
        説明書open()
    End Sub

    Private Sub Button設定_Click(sender As Object, e As EventArgs) Handles Button共通設定.Click
        Me.TopMost = False
        共通呼び出し設定()
    End Sub

    Private Sub Button個別設定_Click(sender As Object, e As EventArgs) Handles Button個別設定.Click
        Me.TopMost = False
        アプリ別呼び出し設定(TextBox_アプリ別.Text)
    End Sub

    Private Sub Buttonアプリタイトル別_Click(sender As Object, e As EventArgs)
        Me.TopMost = False
        アプリタイトル別呼び出し設定(TextBox_アプリ別.Text & "_T_" & TextBox_タイトル別.Text)
    End Sub

    Private Sub Buttonアプリクラス別_Click(sender As Object, e As EventArgs)
        Me.TopMost = False
        アプリクラス別呼び出し設定(TextBox_アプリ別.Text & "_C_" & TextBox_アプリクラス別.Text)
    End Sub

    Private Sub Buttonアプリ別リスト_Click(sender As Object, e As EventArgs)
        Me.TopMost = False
        Dim fm As New Form設定MB管理
        新Formを右横に配置(Me, fm)

        With fm
            ' Passes the current application name to the list form as its initial selection before
            ' the form is shown.
            .初期選択 = TextBox_アプリ別.Text
            .Show()
        End With
    End Sub

End Class
