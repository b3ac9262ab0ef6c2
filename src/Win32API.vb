Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' The Windows calls the program makes on other programs' windows, and the window helpers built
''' on them. Its members are Public in a Module, so the rest of the code calls them unqualified.
''' </summary>
Public Module Win32API

    ''' <summary>GetAncestor: the top-level window (the child of the desktop).</summary>
    Public Const GA_ROOT As UInteger = 2

    <StructLayout(LayoutKind.Sequential)>
    Public Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer
    End Structure

    Private Const SWP_NOZORDER As UInteger = &H4
    Private Const SWP_NOACTIVATE As UInteger = &H10
    Private Const SW_RESTORE As Integer = 9

#Region "user32"
    <DllImport("user32.dll")>
    Public Function GetAncestor(ByVal hwnd As IntPtr, ByVal gaFlags As UInteger) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function SetWindowRgn(ByVal hWnd As IntPtr, ByVal hRgn As IntPtr, ByVal bRedraw As Boolean) As Integer
    End Function

    <DllImport("user32.dll")>
    Public Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function AttachThreadInput(ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Boolean) As Boolean
    End Function

    ''' <summary>Returns the thread id; the process id is written when the pointer is not null.</summary>
    <DllImport("user32.dll")>
    Public Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByVal lpdwProcessId As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")>
    Public Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function

    <DllImport("user32.dll")>
    Public Function IsZoomed(ByVal hWnd As IntPtr) As Boolean
    End Function

    ''' <summary>nCmdShow: 1 normal, 3 maximize, 9 restore.</summary>
    <DllImport("user32.dll")>
    Public Function ShowWindowAsync(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Public Function GetClassNameW(ByVal hWnd As IntPtr, ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function

    <DllImport("user32.dll", CharSet:=CharSet.Unicode)>
    Public Function GetWindowTextW(ByVal hWnd As IntPtr, ByVal lpString As StringBuilder, ByVal nMaxCount As Integer) As Integer
    End Function

    ''' <summary>pt is a POINT (two Int32) passed by value; System.Drawing.Point has that layout.</summary>
    <DllImport("user32.dll")>
    Public Function WindowFromPoint(ByVal pt As Point) As IntPtr
    End Function

    <DllImport("user32.dll")>
    Public Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
    End Function

    <DllImport("user32.dll")>
    Public Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer,
                                 ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    End Function

    ''' <summary>Bit &amp;H8000 is set while the key is down.</summary>
    <DllImport("user32.dll")>
    Public Function GetAsyncKeyState(ByVal vKey As Integer) As Short
    End Function

    <DllImport("user32.dll")>
    Public Sub keybd_event(ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As UInteger, ByVal dwExtraInfo As UIntPtr)
    End Sub

    <DllImport("user32.dll")>
    Public Sub mouse_event(ByVal dwFlags As UInteger, ByVal dx As Integer, ByVal dy As Integer, ByVal dwData As UInteger, ByVal dwExtraInfo As UIntPtr)
    End Sub
#End Region

#Region "ウインドウ情報"
    Public Function GetClassName(ByVal hWnd As IntPtr) As String
        Dim sb As New StringBuilder(256)
        GetClassNameW(hWnd, sb, sb.Capacity)
        Return sb.ToString
    End Function

    Public Function GetWindowText(ByVal hWnd As IntPtr) As String
        Dim sb As New StringBuilder(1024)
        GetWindowTextW(hWnd, sb, sb.Capacity)
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The name of the program owning hWnd, without extension ("notepad"), or "" on failure.
    ''' The program's own windows give its own name, so they compare equal to the assembly name.
    ''' </summary>
    Public Function ProcessNameを取得する(ByVal hWnd As IntPtr) As String
        Try
            ' Mono's windows carry no process id, so our own windows are found as controls.
            If Control.FromChildHandle(hWnd) IsNot Nothing Then Return Process.GetCurrentProcess.ProcessName
            Return Processを取得する(hWnd).ProcessName
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>The process owning hWnd; throws when there is none.</summary>
    Private Function Processを取得する(ByVal hWnd As IntPtr) As Process
        Dim pid As Integer = 0
        GetWindowThreadProcessId(hWnd, pid)
        Return Process.GetProcessById(pid)
    End Function

    Public Function マウス位置のhWnd() As IntPtr
        Return WindowFromPoint(Cursor.Position)
    End Function

    ''' <summary>Shift 1, Ctrl 2 and Alt 4 added up, as the keys are held now.</summary>
    Public Function 現在のシフト状態獲得() As Integer
        Dim opt As Integer = 0
        If (GetAsyncKeyState(Keys.ShiftKey) And &H8000) <> 0 Then opt += 1
        If (GetAsyncKeyState(Keys.ControlKey) And &H8000) <> 0 Then opt += 2
        If (GetAsyncKeyState(Keys.Menu) And &H8000) <> 0 Then opt += 4
        Return opt
    End Function

    Public Function GetWindowRectangle(ByVal hWnd As IntPtr) As Rectangle
        Dim r As RECT
        GetWindowRect(hWnd, r)
        Return Rectangle.FromLTRB(r.left, r.top, r.right, r.bottom)
    End Function
#End Region

#Region "ウインドウ操作"
    ''' <summary>
    ''' A maximized window is restored and True returned, so the caller can maximize it again.
    ''' </summary>
    Public Function 最大化の時に通常モードに(ByVal hWnd As IntPtr) As Boolean
        If IsZoomed(hWnd) Then
            ShowWindowAsync(hWnd, SW_RESTORE)
            Return True
        End If
        Return False
    End Function

    ''' <summary>Moves and sizes the window in screen coordinates, keeping its Z order.</summary>
    Public Sub SetWindowPos(ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        SetWindowPos(hWnd, IntPtr.Zero, x, y, w, h, SWP_NOZORDER Or SWP_NOACTIVATE)
    End Sub

    Private Const 枠幅 As Integer = 3
    ''' <summary>
    ''' Shows Form1 as a frame over the target window; Form1.Visible = False hides it again. It is
    ''' called on every mouse move over an item, so an unchanged frame is left as it is.
    ''' </summary>
    Public Sub SetWindow枠(ByVal hWnd As IntPtr)
        Dim rect As Rectangle = GetWindowRectangle(hWnd)
        With Form1
            If .Visible AndAlso .Bounds = rect Then Exit Sub
            .FormBorderStyle = FormBorderStyle.None
            .StartPosition = FormStartPosition.Manual
            .TopMost = True
            .BackColor = Color.Red
            .Bounds = rect
            ' Only the border strip stays, so the target window can be seen and clicked inside.
            Dim 枠 As New Region(New Rectangle(Point.Empty, rect.Size))
            枠.Exclude(New Rectangle(枠幅, 枠幅, rect.Width - 枠幅 * 2, rect.Height - 枠幅 * 2))
            Dim 旧枠 As Region = .Region
            .Region = 枠
            If 旧枠 IsNot Nothing Then 旧枠.Dispose()
            Using g As Graphics = .CreateGraphics()
                SetWindowRgn(.Handle, 枠.GetHrgn(g), True)
            End Using
            .Visible = True
            ' Windows keeps owned windows, such as a launcher, above their owner.
            For Each f In .OwnedForms : f.BringToFront() : Next
        End With
    End Sub

    ''' <summary>The form takes the icon of the program owning hWnd; on failure it keeps its own.</summary>
    Public Sub SetIcon(ByVal fm As Form, ByVal hWnd As IntPtr)
        Try
            fm.Icon = Icon.ExtractAssociatedIcon(Processを取得する(hWnd).MainModule.FileName)
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module
