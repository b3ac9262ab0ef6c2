' Stand-in for one member of Visual Basic's run-time library: My.Computer.FileSystem.CopyFile with a
' UIOption. Mono's library throws "Could not find directory" for a plain existing file with any
' UIOption. Windows' copy dialogs are not to be had here: the copy is made, and with AllDialogs a file
' already at the destination is replaced only when the user says so.
Module FileSystemCopyStandIn
    Public Sub CopyFile(sourceFileName As String, destinationFileName As String, showUI As FileIO.UIOption)
        If showUI = FileIO.UIOption.AllDialogs AndAlso IO.File.Exists(destinationFileName) Then
            If MessageBox.Show(destinationFileName & vbCrLf & "は既にあります。置き換えますか？", "コピー",
                               MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                Throw New OperationCanceledException
            End If
        End If
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(destinationFileName)))
        IO.File.Copy(sourceFileName, destinationFileName, showUI = FileIO.UIOption.AllDialogs)
    End Sub
End Module
