' Stand-in for Explorer's COM types: Shell32.Shell (Shell.Application), SHDocVw.ShellWindows
' and SHDocVw.WebBrowser, with only the members the program calls. No Explorer runs on the
' X display, so the shell's window list is empty.

Namespace Shell32
    Public Class Shell
        ''' <summary>
        ''' The open Explorer windows.
        ''' </summary>
        Public Function Windows() As SHDocVw.ShellWindows
            Return New SHDocVw.ShellWindows
        End Function
    End Class
End Namespace

Namespace SHDocVw
    Public Class ShellWindows
        Implements IEnumerable

        Private ReadOnly 窓 As New List(Of WebBrowser)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return 窓.GetEnumerator
        End Function
    End Class

    ''' <summary>
    ''' One Explorer window: its handle, folder and shown document (whose SelectedItems
    ''' are the selected files).
    ''' </summary>
    Public Class WebBrowser
        Public Property HWND As Integer
        Public Property LocationName As String = ""
        Public Property LocationURL As String = ""
        Public Property Document As Object
    End Class
End Namespace
