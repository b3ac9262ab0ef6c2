' Stand-in for the Windows message loop that delivers the low-level mouse hook
' (WH_MOUSE_LL) on the thread that set it. The user32 stand-in (stubs/user32) loads this
' assembly when the hook is set and calls Start on that thread; each tick of the timer
' lets the stand-in pass the pointer's button changes to the hook procedure there.
Imports System.Runtime.InteropServices

Public Class Pump
    Private Shared WithEvents 時計 As System.Windows.Forms.Timer

    <DllImport("user32.dll")>
    Private Shared Function StubMouseHookPump() As Integer
    End Function

    Public Shared Sub Start()
        If 時計 Is Nothing Then 時計 = New System.Windows.Forms.Timer With {.Interval = 15}
        時計.Start()
    End Sub

    ' The stand-in answers 0 once the hook is removed.
    Private Shared Sub 時計_Tick(sender As Object, e As EventArgs) Handles 時計.Tick
        If StubMouseHookPump() = 0 Then 時計.Stop()
    End Sub
End Class
