<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestHelpers
    ''' <summary>
    ''' Starts the program its own way once: Form1 loads (settings, FmPop, FmDrg, the mouse hook).
    ''' The settings window that a first start opens is closed again.
    ''' </summary>
    Public Sub 起動する()
        Dim 起動form = Mouset.My.MyProject.Forms.Form1
        If 起動form.IsHandleCreated Then Return
        起動form.Show()
        If FM設定呼出_isOpen Then FM設定呼出.Close()
    End Sub

    ''' <summary>A new empty settings folder, made the program's settings folder.</summary>
    Public Function 新しい設定フォルダ() As String
        起動する()
        Dim f = Path.Combine(Path.GetTempPath(), "mouset-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(f)
        SettingFolder_設定(f)
        Return f
    End Function

    ''' <summary>
    ''' Runs a non-public method of the target or of a base class: a control's protected On… method,
    ''' which raises its event the way WinForms does, or a form's own handler.
    ''' </summary>
    Public Function 発生(target As Object, 名 As String, ParamArray args As Object()) As Object
        Dim t = target.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod(名, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        Return m.Invoke(target, args)
    End Function

End Module

''' <summary>Closes each message box that the program shows and keeps its text.</summary>
Public Class 箱見張り
    Implements IDisposable
    Public ReadOnly 文 As New List(Of String)
    Private WithEvents 時計 As New Timer With {.Interval = 50}

    Public Sub New()
        時計.Start()
    End Sub

    Private Sub 時計_Tick(sender As Object, e As EventArgs) Handles 時計.Tick
        For Each f In Application.OpenForms.OfType(Of Form_MsgBox).ToList()
            文.Add(f.TextboxMsg.Text)
            f.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        時計.Stop()
    End Sub
End Class
