' Stand-in for Windows Script Host's WScript.Shell, which CreateObject finds by its ProgId among the
' libraries beside the program. CreateShortcut returns a shortcut whose Save writes, at the shortcut's
' path, a plain text record of its values.
<Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WshShell
    Public Function CreateShortcut(path As String) As WshShortcut
        Return New WshShortcut With {.FullName = path}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property TargetPath As String
    Public Property Description As String
    Public Property WorkingDirectory As String
    Public Property WindowStyle As Integer

    Public Sub Save()
        IO.File.WriteAllLines(FullName, {"TargetPath=" & TargetPath, "Description=" & Description,
                                         "WorkingDirectory=" & WorkingDirectory, "WindowStyle=" & WindowStyle})
    End Sub
End Class
