' Installs a system-wide low-level mouse hook that can take over mouse button presses and pop up a
' form in their place. On each button press, MouseProc asks Get実行命令2 whether a setting exists for
' the window under the cursor, the current modifier state and the button. A match fills the shared
' PBK_ fields, raises MouseDown and swallows the press. UPイベント要請 carries that decision forward, so
' the next button release is also swallowed and raised as MouseUp, which hides the popup.
' HookMouse must run before any events arrive; 再Hook replaces the hook with a fresh one.
Imports System.Runtime.InteropServices
Module Moduleマウスイベント
    Public WithEvents M_clsMouseHook As New MouseHook
    Public FmPop As FormPop
    Public Pop起動中 As Boolean = False
    ''' <summary>
    ''' Set on every handled button press to whether that press was taken over. While it is True,
    ''' the next release of any button is swallowed, not just the release of the same button. It is
    ''' cleared here only while the popup is showing.
    ''' </summary>
    Dim UPイベント要請 As Boolean = False

    ''' <summary>
    ''' The PBK_ fields are written only when a lookup matches, so after a miss they still hold the
    ''' previous match's values.
    ''' </summary>
    Public PBK_hWnd As IntPtr
    Public PBK_アプリ別機能 As Module呼出.アプリ別機能
    Public PBK_opt As Integer = 0
    Public PBK_bot As Integer = 0
    Public PBK_機能記号 As String = ""
    Public PBK_機能文字列 As String = ""
    Public PBK_表示 As String = ""
    ''' <summary>
    ''' Recomputed on every lookup, match or not. It is True when the pointer is over a
    ''' SysListView32 control.
    ''' </summary>
    Public PBK_IsDesktop As Boolean = False
    ''' <summary>
    ''' Set only for left-button presses, from the window under the pointer, before any setting is
    ''' looked up. It is therefore updated even when no setting matches.
    ''' </summary>
    Public ランチャ_hWnd As IntPtr


    ''' <summary>
    ''' HookMouse makes a new callback delegate and a new hook handle, so the old hook is removed
    ''' first to avoid having two hooks installed.
    ''' </summary>
    Public Sub 再Hook()
        M_clsMouseHook.UnhookMouse()
        M_clsMouseHook.HookMouse()
    End Sub

    ''' <summary>
    ''' Raised from inside the hook callback, so the popup is shown before the swallowed press
    ''' returns to Windows.
    ''' </summary>
    Sub M_clsMouseHook_MouseDown(sender As Object, e As MouseEventArgs) Handles M_clsMouseHook.MouseDown
        FmPop.表示する()
    End Sub
    Sub M_clsMouseHook_MouseUp(sender As Object, e As MouseEventArgs) Handles M_clsMouseHook.MouseUp
        If Pop起動中 Then
            FmPop.消す()
            UPイベント要請 = False
        End If
    End Sub

    Public Class MouseHook
        Private m_iDoubleClickTime As Integer = 0
        Private m_dtLastLMouseDown As DateTime = Now
        Private m_dtLastRMouseDown As DateTime = Now
        ''' <summary>
        ''' Handle returned by SetWindowsHookEx; 0 means no hook is installed. It is also passed to
        ''' CallNextHookEx.
        ''' </summary>
        Private m_iMouseHandle As Integer = 0
        Private m_clsHookCallback As MouseHook.MouseHookCallBack
        Private Const HC_ACTION As Integer = 0
        Private Const WH_MOUSE_LL As Integer = 14
        Private Const WM_MOUSEMOVE As Integer = &H200
        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private Const WM_LBUTTONUP As Integer = &H202
        Private Const WM_LBUTTONDBLCLK As Integer = &H203
        Private Const WM_RBUTTONDOWN As Integer = &H204
        Private Const WM_RBUTTONUP As Integer = &H205
        Private Const WM_RBUTTONDBLCLK As Integer = &H206
        Private Const WM_MBUTTONDOWN As Integer = &H207
        Private Const WM_MBUTTONUP As Integer = &H208
        Private Const WM_MBUTTONDBLCLK As Integer = &H209
        Private Const WM_MOUSEWHEEL As Integer = &H20A
        Private Const WM_XBUTTONDOWN As Integer = &H20B
        Private Const WM_XBUTTONUP As Integer = &H20C
        Private Const WM_NCLBUTTONDOWN As Integer = &HA1
        Public Declare Function GetModuleHandle Lib "kernel32.dll" Alias "GetModuleHandleA" (ByVal ModuleName As String) As IntPtr

        <StructLayout(LayoutKind.Sequential)>
        Public Structure Point
            Public x As Integer
            Public y As Integer
        End Structure

        <StructLayout(LayoutKind.Sequential)>
        Public Structure MouseHookStruct
            Public pt As Point
            Public hwnd As Integer
            Public wHitTestCode As Integer
            Public dwExtraInfo As Integer
        End Structure

        Public Delegate Function MouseHookCallBack(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        ''' <summary>
        ''' Holds the delegate handed to native code, so the garbage collector cannot reclaim it
        ''' while the hook is installed.
        ''' </summary>
        Private M_clsMouseHookCallBack As MouseHook.MouseHookCallBack

        <DllImport("User32.dll", CallingConvention:=CallingConvention.StdCall, CharSet:=CharSet.Auto)>
        Public Shared Function GetDoubleClickTime() As Integer
        End Function

        <DllImport("User32.dll", CallingConvention:=CallingConvention.StdCall, CharSet:=CharSet.Auto)>
        Public Shared Function SetWindowsHookEx(ByVal idHook As Integer, ByVal HookProc As MouseHook.MouseHookCallBack _
       , ByVal hInstance As IntPtr, ByVal wParam As Integer) As Integer
        End Function

        <DllImport("User32.dll", CallingConvention:=CallingConvention.StdCall, CharSet:=CharSet.Auto)>
        Public Shared Function CallNextHookEx(ByVal idHook As Integer, ByVal nCode As Integer, ByVal wParam As IntPtr _
      , ByVal lParam As IntPtr) As Integer
        End Function

        <DllImport("User32.dll", CallingConvention:=CallingConvention.StdCall, CharSet:=CharSet.Auto)>
        Public Shared Function UnhookWindowsHookEx(ByVal idHook As Integer) As Boolean
        End Function

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Only HC_ACTION messages are examined; every other nCode goes straight to CallNextHookEx.
        ''' Returning -1, which is nonzero, stops Windows from passing the message on to the target
        ''' window.
        ''' </summary>
        Private Function MouseProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

            Dim HOOKstruct As MouseHook.MouseHookStruct
            Dim XButtonID As Integer

            If (nCode = HC_ACTION) Then
                HOOKstruct = CType(Marshal.PtrToStructure(lParam, HOOKstruct.GetType), MouseHook.MouseHookStruct)
                ' Integer division extracts the high word. For example, mouseData &H20000 gives 2,
                ' which selects XButton2.
                XButtonID = HOOKstruct.hwnd \ &H10000

                Select Case wParam.ToInt32
                    Case WM_LBUTTONDOWN
                        ' Button codes passed to the lookup are 0 right, 1 middle, 2 left, 3
                        ' XButton1 and 4 XButton2.
                        If Get実行命令(2) Then
                            RaiseEvent MouseDown(Me, New MouseEventArgs(MouseButtons.Left, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If
                    Case WM_MBUTTONDOWN
                        If Get実行命令(1) Then
                            RaiseEvent MouseDown(Me, New MouseEventArgs(MouseButtons.Middle, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If
                    Case WM_RBUTTONDOWN
                        If Get実行命令(0) Then
                            RaiseEvent MouseDown(Me, New MouseEventArgs(MouseButtons.Right, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If
                    Case WM_XBUTTONDOWN
                        Select Case XButtonID
                            Case 1
                                If Get実行命令(3) Then
                                    RaiseEvent MouseDown(Me, New MouseEventArgs(MouseButtons.XButton1, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                                    Return -1
                                End If
                            Case 2
                                If Get実行命令(4) Then
                                    RaiseEvent MouseDown(Me, New MouseEventArgs(MouseButtons.XButton2, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                                    Return -1
                                End If
                        End Select
                    ' Releases are not matched to the button that was pressed; the UPイベント要請 flag
                    ' alone decides whether they are swallowed.
                    Case WM_LBUTTONUP
                        If Upイベント判断() Then
                            RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.Left, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If

                    Case WM_MBUTTONUP
                        If Upイベント判断() Then
                            RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.Middle, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If
                    Case WM_RBUTTONUP
                        If Upイベント判断() Then
                            RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.Right, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                            Return -1
                        End If
                    ' An X button release whose number is neither 1 nor 2 is not raised and falls
                    ' through to CallNextHookEx.
                    Case WM_XBUTTONUP
                        If Upイベント判断() Then
                            Select Case XButtonID
                                Case 1
                                    RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.XButton1, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                                    Return -1
                                Case 2
                                    RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.XButton2, 1, HOOKstruct.pt.x, HOOKstruct.pt.y, 0))
                                    Return -1
                            End Select
                        End If

                    ' Wheel messages and &H20E have no action and fall through to the next hook.
                    Case WM_MOUSEWHEEL
                    Case &H20E
                End Select

            End If

            Return CallNextHookEx(m_iMouseHandle, nCode, wParam, lParam)

        End Function

        Private Function Upイベント判断() As Boolean
            Return UPイベント要請
        End Function
        ''' <summary>
        ''' A press that arrives while マウス押し命令中 is set passes through once and clears that flag.
        ''' Otherwise the lookup result is stored, so the matching release later gets the same
        ''' treatment.
        ''' </summary>
        Private Function Get実行命令(ByVal bot As Integer) As Boolean
            If マウス押し命令中 Then
                マウス押し命令中 = False
                UPイベント要請 = False
                Return False
            End If
            UPイベント要請 = Get実行命令2(bot)
            Return UPイベント要請
        End Function
        ''' <summary>
        ''' Lookup keys are tried from most to least specific, and the first match wins. For
        ''' example, process notepad with class Edit tries notepad_C_Edit, then notepad_T_ plus the
        ''' window text, then notepad, then ＊.
        ''' </summary>
        Private Function Get実行命令2(ByVal bot As Integer) As Boolean
            If Pop起動中 Then Return False
            Dim Pname As String = ""
            Dim WNDtext As String = ""
            Dim ClassName As String = ""
            Dim hwnd1 As IntPtr
            hwnd1 = マウス位置のhWnd()
            If hwnd1 = 0 Then Return False
            Pname = ProcessNameを取得する(hwnd1)
            ClassName = GetClassName(hwnd1)
            PBK_IsDesktop = (ClassName = "SysListView32")
            Dim root As IntPtr = GetAncestor(hwnd1, Win32API.GA_ROOT)

            WNDtext = GetWindowText(hwnd1)
            ' Presses on this program's own windows are never taken over.
            If Pname = My.Application.Info.AssemblyName Then Return False
            If bot = 2 Then ランチャ_hWnd = hwnd1
            ' While the settings form is open, it shows the class, text and process of each window
            ' that is clicked.
            If FM設定呼出_isOpen Then FM設定呼出.情報表示する(ClassName, WNDtext, Pname)

            Dim opt As Integer
            opt = 現在のシフト状態獲得()
            If ClassName <> "" Then
                If 設定有無調査(hwnd1, Pname + "_C_" + ClassName, opt, bot) Then Return 設定有り()
            End If
            ' Every lookup after the class key records the root ancestor window as PBK_hWnd. The
            ' text key still uses the text of the window under the pointer, not the root window's
            ' text.
            hwnd1 = GetAncestor(hwnd1, Win32API.GA_ROOT)
            If WNDtext <> "" Then
                If 設定有無調査(hwnd1, Pname + "_T_" + WNDtext, opt, bot) Then Return 設定有り()
            End If

            If 設定有無調査(hwnd1, Pname, opt, bot) Then
                Return 設定有り()
            ElseIf 設定有無調査(hwnd1, "＊", opt, bot) Then
                Return 設定有り()
            End If
            Return False
        End Function

        ''' <summary>
        ''' A match whose function symbol is N stops the search and lets the press through. The PBK_
        ''' fields have already been overwritten by then.
        ''' </summary>
        Private Function 設定有り() As Boolean

            If PBK_機能記号 = "N" Then Return False
            Return True

        End Function

        ''' <summary>
        ''' Builds a Ks_Get query from the key, the modifier state, the button and 0. Only when that
        ''' query finds a setting are the PBK_ fields filled and True returned.
        ''' </summary>
        Private Function 設定有無調査(hWnd As IntPtr, ByVal pname As String, ByVal opt As Integer, ByVal bot As Integer) As Boolean
            Dim ks As New Module呼出.Ks_Get(pname, opt, bot, 0)
            If ks.Exist Then
                PBK_hWnd = hWnd
                PBK_アプリ別機能 = ks.PBK
                PBK_機能記号 = ks.機能記号
                PBK_機能文字列 = ks.機能文字列
                PBK_表示 = ks.表示
                PBK_opt = opt
                PBK_bot = bot
                Return True
            Else
                Return False
            End If
        End Function

        Public Event MouseUp As MouseEventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseDoubleClick As MouseEventHandler
        ''' <summary>
        ''' Thread id 0 makes the hook global. A zero handle means installation failed and raises an
        ''' exception. The double-click time is read only after the hook succeeds.
        ''' </summary>
        Public Sub HookMouse()
            Me.M_clsMouseHookCallBack = New MouseHook.MouseHookCallBack(AddressOf Me.MouseProc)
            Me.m_iMouseHandle = MouseHook.SetWindowsHookEx(WH_MOUSE_LL, Me.M_clsMouseHookCallBack _
            , MouseHook.GetModuleHandle(Process.GetCurrentProcess.MainModule.ModuleName), 0)
            If Me.m_iMouseHandle = 0 Then
                Throw New Exception("Mouse hook failed.")
            End If
            Me.m_iDoubleClickTime = MouseHook.GetDoubleClickTime
            GC.KeepAlive(Me.M_clsMouseHookCallBack)
        End Sub

        ''' <summary>
        ''' UnhookWindowsHookEx is called only when a handle was obtained.
        ''' </summary>
        Public Sub UnhookMouse()
            If Not (Me.m_iMouseHandle = 0) Then
                MouseHook.UnhookWindowsHookEx(Me.m_iMouseHandle)
            End If
        End Sub


    End Class

End Module
