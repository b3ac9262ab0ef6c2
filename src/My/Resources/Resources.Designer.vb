Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Mouset.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property file48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folder64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folderリンク48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folderリンク48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property M24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("M24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property M48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("M48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Nop48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nop48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property text() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("text", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property wキーコード送信() As String
            Get
                Return ResourceManager.GetString("wキーコード送信", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property wファイル実行() As String
            Get
                Return ResourceManager.GetString("wファイル実行", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property wメニュー() As String
            Get
                Return ResourceManager.GetString("wメニュー", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property wランチャー() As String
            Get
                Return ResourceManager.GetString("wランチャー", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property wリンク() As String
            Get
                Return ResourceManager.GetString("wリンク", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property w実行処理() As String
            Get
                Return ResourceManager.GetString("w実行処理", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property w語句貼付() As String
            Get
                Return ResourceManager.GetString("w語句貼付", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property w通常マウス機能() As String
            Get
                Return ResourceManager.GetString("w通常マウス機能", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property アプリクラス() As String
            Get
                Return ResourceManager.GetString("アプリクラス", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property アプリタイトル() As String
            Get
                Return ResourceManager.GetString("アプリタイトル", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property アプリ指定() As String
            Get
                Return ResourceManager.GetString("アプリ指定", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ショートカット32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ショートカット32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property マウスボタン名() As String
            Get
                Return ResourceManager.GetString("マウスボタン名", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property メニュー() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("メニュー", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property メニューリンク48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("メニューリンク48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property リターン48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("リターン48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property リターンリンク48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("リターンリンク48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 例外停止() As String
            Get
                Return ResourceManager.GetString("例外停止", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 共通設定() As String
            Get
                Return ResourceManager.GetString("共通設定", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 弓() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("弓", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 文法違反() As String
            Get
                Return ResourceManager.GetString("文法違反", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 歯車() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("歯車", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 歯車リンク48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("歯車リンク48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 田() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("田", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 設定種別名() As String
            Get
                Return ResourceManager.GetString("設定種別名", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 語句貼付() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("語句貼付", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 語句貼付リンク48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("語句貼付リンク48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
