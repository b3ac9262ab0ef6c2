<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Formランチャ
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Formランチャ))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_登録 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Add機能リンク = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Link語句貼付 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Linkキーコード送信 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Link実行 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Linkメニュー = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Linkランチャーフォルダ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Add語句貼付 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Addキーコード送信 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Add実行命令 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Addメニュー = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_フォルダ作成 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemテキスト文書作成 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_AddProgramFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_AddProgramFiles_x86 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Icon削除 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem名前変更 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_切り取り = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_貼付け = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem別ウィンドウで開く = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem親フォルダへ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemフォルダを戻る = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_閉じる = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem行列編集 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem行挿入 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem行詰シフト = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem列挿入 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem列詰シフト = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem表示フォルダの設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem呼出設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_OpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Fランチャフォルダ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Fmouset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Fデスクトップ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Fコントロールパネル = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Fスタートアップ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_F送る = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Resent = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_AppDataLocal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_menu説明書 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer_WindowSize変更時 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label三角形 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_登録, Me.ToolStripMenuItem編集, Me.ToolStripMenuItem削除, Me.ToolStripMenuItem_Icon削除, Me.ToolStripMenuItem名前変更, Me.ToolStripMenuItem_Copy, Me.ToolStripMenuItem_切り取り, Me.ToolStripMenuItem_貼付け, Me.ToolStripSeparator1, Me.ToolStripMenuItem別ウィンドウで開く, Me.ToolStripMenuItem親フォルダへ, Me.ToolStripMenuItemフォルダを戻る, Me.ToolStripMenuItem_閉じる, Me.ToolStripSeparator6, Me.ToolStripMenuItem行列編集, Me.ToolStripMenuItem設定})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(307, 548)
        '
        'ToolStripMenuItem_登録
        '
        Me.ToolStripMenuItem_登録.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ToolStripMenuItem_Add機能リンク, Me.ToolStripSeparator4, Me.ToolStripMenuItem_Add語句貼付, Me.ToolStripMenuItem_Addキーコード送信, Me.ToolStripMenuItem_Add実行命令, Me.ToolStripMenuItem_Addメニュー, Me.ToolStripMenuItem_フォルダ作成, Me.ToolStripMenuItemテキスト文書作成, Me.ToolStripSeparator3, Me.ToolStripMenuItem_AddProgramFiles, Me.ToolStripMenuItem_AddProgramFiles_x86})
        Me.ToolStripMenuItem_登録.Name = "ToolStripMenuItem_登録"
        Me.ToolStripMenuItem_登録.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_登録.Text = "登録 (&A)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(383, 6)
        '
        'ToolStripMenuItem_Add機能リンク
        '
        Me.ToolStripMenuItem_Add機能リンク.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Link語句貼付, Me.ToolStripMenuItem_Linkキーコード送信, Me.ToolStripMenuItem_Link実行, Me.ToolStripMenuItem_Linkメニュー, Me.ToolStripMenuItem_Linkランチャーフォルダ})
        Me.ToolStripMenuItem_Add機能リンク.Name = "ToolStripMenuItem_Add機能リンク"
        Me.ToolStripMenuItem_Add機能リンク.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_Add機能リンク.Text = "機能リンク(&A)"
        '
        'ToolStripMenuItem_Link語句貼付
        '
        Me.ToolStripMenuItem_Link語句貼付.Image = My.Resources.Resources.語句貼付リンク48
        Me.ToolStripMenuItem_Link語句貼付.Name = "ToolStripMenuItem_Link語句貼付"
        Me.ToolStripMenuItem_Link語句貼付.Size = New System.Drawing.Size(330, 44)
        Me.ToolStripMenuItem_Link語句貼付.Text = "語句貼付(&W)"
        '
        'ToolStripMenuItem_Linkキーコード送信
        '
        Me.ToolStripMenuItem_Linkキーコード送信.Image = My.Resources.Resources.リターンリンク48
        Me.ToolStripMenuItem_Linkキーコード送信.Name = "ToolStripMenuItem_Linkキーコード送信"
        Me.ToolStripMenuItem_Linkキーコード送信.Size = New System.Drawing.Size(330, 44)
        Me.ToolStripMenuItem_Linkキーコード送信.Text = "キーコード送信(&C)"
        '
        'ToolStripMenuItem_Link実行
        '
        Me.ToolStripMenuItem_Link実行.Image = My.Resources.Resources.歯車リンク48
        Me.ToolStripMenuItem_Link実行.Name = "ToolStripMenuItem_Link実行"
        Me.ToolStripMenuItem_Link実行.Size = New System.Drawing.Size(330, 44)
        Me.ToolStripMenuItem_Link実行.Text = "実行(&D)"
        '
        'ToolStripMenuItem_Linkメニュー
        '
        Me.ToolStripMenuItem_Linkメニュー.Image = My.Resources.Resources.メニューリンク48
        Me.ToolStripMenuItem_Linkメニュー.Name = "ToolStripMenuItem_Linkメニュー"
        Me.ToolStripMenuItem_Linkメニュー.Size = New System.Drawing.Size(330, 44)
        Me.ToolStripMenuItem_Linkメニュー.Text = "メニュー(&E)"
        '
        'ToolStripMenuItem_Linkランチャーフォルダ
        '
        Me.ToolStripMenuItem_Linkランチャーフォルダ.Image = My.Resources.Resources.folderリンク48
        Me.ToolStripMenuItem_Linkランチャーフォルダ.Name = "ToolStripMenuItem_Linkランチャーフォルダ"
        Me.ToolStripMenuItem_Linkランチャーフォルダ.Size = New System.Drawing.Size(330, 44)
        Me.ToolStripMenuItem_Linkランチャーフォルダ.Text = "ランチャーフォルダ(&F)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(383, 6)
        '
        'ToolStripMenuItem_Add語句貼付
        '
        Me.ToolStripMenuItem_Add語句貼付.Image = My.Resources.Resources.語句貼付
        Me.ToolStripMenuItem_Add語句貼付.Name = "ToolStripMenuItem_Add語句貼付"
        Me.ToolStripMenuItem_Add語句貼付.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_Add語句貼付.Text = "語句貼付 (&W)"
        '
        'ToolStripMenuItem_Addキーコード送信
        '
        Me.ToolStripMenuItem_Addキーコード送信.Image = My.Resources.Resources.リターン48
        Me.ToolStripMenuItem_Addキーコード送信.Name = "ToolStripMenuItem_Addキーコード送信"
        Me.ToolStripMenuItem_Addキーコード送信.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_Addキーコード送信.Text = "キーコード送信 (&C)"
        '
        'ToolStripMenuItem_Add実行命令
        '
        Me.ToolStripMenuItem_Add実行命令.Image = My.Resources.Resources.歯車
        Me.ToolStripMenuItem_Add実行命令.Name = "ToolStripMenuItem_Add実行命令"
        Me.ToolStripMenuItem_Add実行命令.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_Add実行命令.Text = "実行命令 (&D)"
        '
        'ToolStripMenuItem_Addメニュー
        '
        Me.ToolStripMenuItem_Addメニュー.Image = My.Resources.Resources.メニュー
        Me.ToolStripMenuItem_Addメニュー.Name = "ToolStripMenuItem_Addメニュー"
        Me.ToolStripMenuItem_Addメニュー.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_Addメニュー.Text = "メニュー(&E)"
        '
        'ToolStripMenuItem_フォルダ作成
        '
        Me.ToolStripMenuItem_フォルダ作成.Image = My.Resources.Resources.folder32
        Me.ToolStripMenuItem_フォルダ作成.Name = "ToolStripMenuItem_フォルダ作成"
        Me.ToolStripMenuItem_フォルダ作成.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_フォルダ作成.Text = "フォルダ作成 (&F)"
        '
        'ToolStripMenuItemテキスト文書作成
        '
        Me.ToolStripMenuItemテキスト文書作成.Image = My.Resources.Resources.text
        Me.ToolStripMenuItemテキスト文書作成.Name = "ToolStripMenuItemテキスト文書作成"
        Me.ToolStripMenuItemテキスト文書作成.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItemテキスト文書作成.Text = "テキスト文書作成(&T)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(383, 6)
        '
        'ToolStripMenuItem_AddProgramFiles
        '
        Me.ToolStripMenuItem_AddProgramFiles.Image = My.Resources.Resources.ショートカット32
        Me.ToolStripMenuItem_AddProgramFiles.Name = "ToolStripMenuItem_AddProgramFiles"
        Me.ToolStripMenuItem_AddProgramFiles.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_AddProgramFiles.Text = "Program Files (&G)"
        '
        'ToolStripMenuItem_AddProgramFiles_x86
        '
        Me.ToolStripMenuItem_AddProgramFiles_x86.Image = My.Resources.Resources.ショートカット32
        Me.ToolStripMenuItem_AddProgramFiles_x86.Name = "ToolStripMenuItem_AddProgramFiles_x86"
        Me.ToolStripMenuItem_AddProgramFiles_x86.Size = New System.Drawing.Size(386, 44)
        Me.ToolStripMenuItem_AddProgramFiles_x86.Text = "Program Files (x86) (&X)"
        '
        'ToolStripMenuItem編集
        '
        Me.ToolStripMenuItem編集.Name = "ToolStripMenuItem編集"
        Me.ToolStripMenuItem編集.ShortcutKeyDisplayString = "Ctrl+Click"
        Me.ToolStripMenuItem編集.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem編集.Text = "編集 (&E)"
        '
        'ToolStripMenuItem削除
        '
        Me.ToolStripMenuItem削除.Name = "ToolStripMenuItem削除"
        Me.ToolStripMenuItem削除.ShortcutKeyDisplayString = "Del"
        Me.ToolStripMenuItem削除.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem削除.Text = "削除 (&D)"
        '
        'ToolStripMenuItem_Icon削除
        '
        Me.ToolStripMenuItem_Icon削除.Name = "ToolStripMenuItem_Icon削除"
        Me.ToolStripMenuItem_Icon削除.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_Icon削除.Text = "リセットアイコン"
        '
        'ToolStripMenuItem名前変更
        '
        Me.ToolStripMenuItem名前変更.Name = "ToolStripMenuItem名前変更"
        Me.ToolStripMenuItem名前変更.ShortcutKeyDisplayString = "Ctrl+R"
        Me.ToolStripMenuItem名前変更.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem名前変更.Text = "名前変更 (&R)"
        '
        'ToolStripMenuItem_Copy
        '
        Me.ToolStripMenuItem_Copy.Name = "ToolStripMenuItem_Copy"
        Me.ToolStripMenuItem_Copy.ShortcutKeyDisplayString = "Ctrl+C"
        Me.ToolStripMenuItem_Copy.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_Copy.Text = "コピー (&C)"
        '
        'ToolStripMenuItem_切り取り
        '
        Me.ToolStripMenuItem_切り取り.Name = "ToolStripMenuItem_切り取り"
        Me.ToolStripMenuItem_切り取り.ShortcutKeyDisplayString = "Ctrl+X"
        Me.ToolStripMenuItem_切り取り.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_切り取り.Text = "切り取り (&X)"
        '
        'ToolStripMenuItem_貼付け
        '
        Me.ToolStripMenuItem_貼付け.Name = "ToolStripMenuItem_貼付け"
        Me.ToolStripMenuItem_貼付け.ShortcutKeyDisplayString = "Ctrl+V"
        Me.ToolStripMenuItem_貼付け.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_貼付け.Text = "貼付け (&V)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(303, 6)
        '
        'ToolStripMenuItem別ウィンドウで開く
        '
        Me.ToolStripMenuItem別ウィンドウで開く.Name = "ToolStripMenuItem別ウィンドウで開く"
        Me.ToolStripMenuItem別ウィンドウで開く.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem別ウィンドウで開く.Text = "別ウィンドウで開く (&E)"
        '
        'ToolStripMenuItem親フォルダへ
        '
        Me.ToolStripMenuItem親フォルダへ.Name = "ToolStripMenuItem親フォルダへ"
        Me.ToolStripMenuItem親フォルダへ.ShortcutKeyDisplayString = "Tab"
        Me.ToolStripMenuItem親フォルダへ.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem親フォルダへ.Text = "親フォルダへ(&T)"
        '
        'ToolStripMenuItemフォルダを戻る
        '
        Me.ToolStripMenuItemフォルダを戻る.Name = "ToolStripMenuItemフォルダを戻る"
        Me.ToolStripMenuItemフォルダを戻る.ShortcutKeyDisplayString = "Ctrl+Z"
        Me.ToolStripMenuItemフォルダを戻る.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItemフォルダを戻る.Text = "フォルダを戻る(&Z)"
        '
        'ToolStripMenuItem_閉じる
        '
        Me.ToolStripMenuItem_閉じる.Name = "ToolStripMenuItem_閉じる"
        Me.ToolStripMenuItem_閉じる.ShortcutKeyDisplayString = "Space"
        Me.ToolStripMenuItem_閉じる.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem_閉じる.Text = "閉じる "
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(303, 6)
        '
        'ToolStripMenuItem行列編集
        '
        Me.ToolStripMenuItem行列編集.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem行挿入, Me.ToolStripMenuItem行詰シフト, Me.ToolStripMenuItem列挿入, Me.ToolStripMenuItem列詰シフト})
        Me.ToolStripMenuItem行列編集.Name = "ToolStripMenuItem行列編集"
        Me.ToolStripMenuItem行列編集.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem行列編集.Text = "行列編集(&G)"
        '
        'ToolStripMenuItem行挿入
        '
        Me.ToolStripMenuItem行挿入.Name = "ToolStripMenuItem行挿入"
        Me.ToolStripMenuItem行挿入.Size = New System.Drawing.Size(311, 44)
        Me.ToolStripMenuItem行挿入.Text = "⬇行挿入(&C)"
        '
        'ToolStripMenuItem行詰シフト
        '
        Me.ToolStripMenuItem行詰シフト.Name = "ToolStripMenuItem行詰シフト"
        Me.ToolStripMenuItem行詰シフト.Size = New System.Drawing.Size(311, 44)
        Me.ToolStripMenuItem行詰シフト.Text = "⬆行詰シフト(&E)"
        '
        'ToolStripMenuItem列挿入
        '
        Me.ToolStripMenuItem列挿入.Name = "ToolStripMenuItem列挿入"
        Me.ToolStripMenuItem列挿入.Size = New System.Drawing.Size(311, 44)
        Me.ToolStripMenuItem列挿入.Text = "➡列挿入(&F)"
        '
        'ToolStripMenuItem列詰シフト
        '
        Me.ToolStripMenuItem列詰シフト.Name = "ToolStripMenuItem列詰シフト"
        Me.ToolStripMenuItem列詰シフト.Size = New System.Drawing.Size(311, 44)
        Me.ToolStripMenuItem列詰シフト.Text = "⬅列詰シフト (&D)"
        '
        'ToolStripMenuItem設定
        '
        Me.ToolStripMenuItem設定.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem表示フォルダの設定, Me.ToolStripSeparator7, Me.ToolStripMenuItem呼出設定, Me.ToolStripMenuItem_OpenFolder, Me.ToolStripMenuItem_menu説明書})
        Me.ToolStripMenuItem設定.Name = "ToolStripMenuItem設定"
        Me.ToolStripMenuItem設定.Size = New System.Drawing.Size(306, 38)
        Me.ToolStripMenuItem設定.Text = "設定 (&S)"
        '
        'ToolStripMenuItem表示フォルダの設定
        '
        Me.ToolStripMenuItem表示フォルダの設定.Name = "ToolStripMenuItem表示フォルダの設定"
        Me.ToolStripMenuItem表示フォルダの設定.Size = New System.Drawing.Size(369, 44)
        Me.ToolStripMenuItem表示フォルダの設定.Text = "表示フォルダの設定 (&F)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(366, 6)
        '
        'ToolStripMenuItem呼出設定
        '
        Me.ToolStripMenuItem呼出設定.Name = "ToolStripMenuItem呼出設定"
        Me.ToolStripMenuItem呼出設定.Size = New System.Drawing.Size(369, 44)
        Me.ToolStripMenuItem呼出設定.Text = "呼出設定 (&S)"
        '
        'ToolStripMenuItem_OpenFolder
        '
        Me.ToolStripMenuItem_OpenFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem_OpenFolder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_Fランチャフォルダ, Me.ToolStripMenuItem_Fmouset, Me.ToolStripMenuItem_Fデスクトップ, Me.ToolStripMenuItem_Fコントロールパネル, Me.ToolStripMenuItem_Fスタートアップ, Me.ToolStripMenuItem_F送る, Me.ToolStripMenuItem_Resent, Me.ToolStripMenuItem_AppDataLocal})
        Me.ToolStripMenuItem_OpenFolder.Name = "ToolStripMenuItem_OpenFolder"
        Me.ToolStripMenuItem_OpenFolder.Size = New System.Drawing.Size(369, 44)
        Me.ToolStripMenuItem_OpenFolder.Text = "エクスプローラ (&E)"
        '
        'ToolStripMenuItem_Fランチャフォルダ
        '
        Me.ToolStripMenuItem_Fランチャフォルダ.Image = My.Resources.Resources.田
        Me.ToolStripMenuItem_Fランチャフォルダ.Name = "ToolStripMenuItem_Fランチャフォルダ"
        Me.ToolStripMenuItem_Fランチャフォルダ.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Fランチャフォルダ.Text = "ランチャフォルダ(&F)"
        '
        'ToolStripMenuItem_Fmouset
        '
        Me.ToolStripMenuItem_Fmouset.Image = My.Resources.Resources.M24
        Me.ToolStripMenuItem_Fmouset.Name = "ToolStripMenuItem_Fmouset"
        Me.ToolStripMenuItem_Fmouset.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Fmouset.Text = "mouset (&B)"
        '
        'ToolStripMenuItem_Fデスクトップ
        '
        Me.ToolStripMenuItem_Fデスクトップ.Name = "ToolStripMenuItem_Fデスクトップ"
        Me.ToolStripMenuItem_Fデスクトップ.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Fデスクトップ.Text = "デスクトップ (&D)"
        '
        'ToolStripMenuItem_Fコントロールパネル
        '
        Me.ToolStripMenuItem_Fコントロールパネル.Name = "ToolStripMenuItem_Fコントロールパネル"
        Me.ToolStripMenuItem_Fコントロールパネル.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Fコントロールパネル.Text = "コントロールパネル (&C)"
        '
        'ToolStripMenuItem_Fスタートアップ
        '
        Me.ToolStripMenuItem_Fスタートアップ.Name = "ToolStripMenuItem_Fスタートアップ"
        Me.ToolStripMenuItem_Fスタートアップ.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Fスタートアップ.Text = "スタートアップ (&S)"
        '
        'ToolStripMenuItem_F送る
        '
        Me.ToolStripMenuItem_F送る.Name = "ToolStripMenuItem_F送る"
        Me.ToolStripMenuItem_F送る.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_F送る.Text = "送る SendTo (&T)"
        '
        'ToolStripMenuItem_Resent
        '
        Me.ToolStripMenuItem_Resent.Name = "ToolStripMenuItem_Resent"
        Me.ToolStripMenuItem_Resent.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_Resent.Text = "Resent (&R)"
        '
        'ToolStripMenuItem_AppDataLocal
        '
        Me.ToolStripMenuItem_AppDataLocal.Name = "ToolStripMenuItem_AppDataLocal"
        Me.ToolStripMenuItem_AppDataLocal.Size = New System.Drawing.Size(348, 44)
        Me.ToolStripMenuItem_AppDataLocal.Text = "AppDataLocal (&A)"
        '
        'ToolStripMenuItem_menu説明書
        '
        Me.ToolStripMenuItem_menu説明書.Name = "ToolStripMenuItem_menu説明書"
        Me.ToolStripMenuItem_menu説明書.Size = New System.Drawing.Size(369, 44)
        Me.ToolStripMenuItem_menu説明書.Text = "説明書 (&D)"
        '
        'Timer_WindowSize変更時
        '
        Me.Timer_WindowSize変更時.Interval = 200
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label三角形)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(767, 287)
        Me.Panel1.TabIndex = 1
        '
        'Label三角形
        '
        Me.Label三角形.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label三角形.AutoSize = True
        Me.Label三角形.BackColor = System.Drawing.Color.Transparent
        Me.Label三角形.Font = New System.Drawing.Font("Meiryo UI", 16.125!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label三角形.ForeColor = System.Drawing.Color.Red
        Me.Label三角形.Location = New System.Drawing.Point(712, 248)
        Me.Label三角形.Name = "Label三角形"
        Me.Label三角形.Size = New System.Drawing.Size(67, 55)
        Me.Label三角形.TabIndex = 0
        Me.Label三角形.Text = "◢"
        Me.Label三角形.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "exe files (*.exe)|*.exe|All files (*.*)|*.*"
        Me.OpenFileDialog1.ReadOnlyChecked = True
        '
        'Formランチャ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(192.0!, 192.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(776, 299)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Formランチャ"
        Me.Opacity = 0R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem削除 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem名前変更 As ToolStripMenuItem
    Friend WithEvents Timer_WindowSize変更時 As Timer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ToolStripMenuItem_登録 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_AddProgramFiles As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Addキーコード送信 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Add語句貼付 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Add実行命令 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Copy As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_切り取り As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_貼付け As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStripMenuItem_AddProgramFiles_x86 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_閉じる As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_フォルダ作成 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem編集 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem設定 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem表示フォルダの設定 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem親フォルダへ As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Addメニュー As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_menu説明書 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_OpenFolder As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Fランチャフォルダ As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Fmouset As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Fデスクトップ As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Fコントロールパネル As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Fスタートアップ As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_F送る As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Resent As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_AppDataLocal As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem行列編集 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem行挿入 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem行詰シフト As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem列挿入 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem列詰シフト As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem別ウィンドウで開く As ToolStripMenuItem
    Friend WithEvents Label三角形 As Label
    Friend WithEvents ToolStripMenuItemテキスト文書作成 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem呼出設定 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Icon削除 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Add機能リンク As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Linkメニュー As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Link実行 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Link語句貼付 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Linkキーコード送信 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Linkランチャーフォルダ As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemフォルダを戻る As ToolStripMenuItem
End Class
