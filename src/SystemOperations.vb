' Shared helpers for processes, drives and per-user registry settings. Process lookups compare the
' exact process name, which is the executable's file name without its extension.
' StartBriraRioApplication reads an executable path from HKCU\Software\BriraRio through
' GetMBSetupData. StartApplication then checks that path, skips launching when a process of that
' name already runs, and otherwise starts it. Failures mostly come back as False or an empty
' string rather than as exceptions.
Imports Microsoft.Win32
Imports System.IO

Public Class SystemOperations

    Public Shared Function IsProgramOpen(ProcessName As String) As Boolean
        Try
            Dim p As System.Diagnostics.Process
            For Each p In System.Diagnostics.Process.GetProcesses
                If p.ProcessName = ProcessName Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception

        End Try
        ' Reached only when listing processes throws, and that case is reported as open.
        Return True
    End Function
    Public Shared Function KillProcess(ProcessName As String) As Boolean
        Try
            Dim p As System.Diagnostics.Process
            For Each p In System.Diagnostics.Process.GetProcesses
                If p.ProcessName = ProcessName Then
                    Try
                        p.Kill()
                    Catch ex As ComponentModel.Win32Exception
                        ' A Win32 error with native code 5 ends the whole call with True; other
                        ' Win32 codes are passed over, and the loop goes on to the next matching
                        ' process.
                        If ex.NativeErrorCode = 5 Then
                            Return True
                        End If
                    Catch ex As Exception
                        Return False
                    End Try

                End If
            Next
            Return True
        Catch ex As Exception

        End Try
        Return False
    End Function
    Public Shared Function GetProcessFileName(ProcessName As String) As String
        Try
            Dim p As System.Diagnostics.Process
            For Each p In System.Diagnostics.Process.GetProcesses
                If p.ProcessName = ProcessName Then
                    ' Only the first matching process is read; MainModule can throw for processes
                    ' the caller cannot inspect, and the Catch turns that into an empty string.
                    Return p.MainModule.FileName
                End If
            Next
            Return ""
        Catch ex As Exception

        End Try
        Return ""
    End Function
    Public Shared Function GetLargestLocalDrive() As String
        Dim BestPath As String = ""
        Dim MaxSize As Long = 0
        For Each disk As IO.DriveInfo In My.Computer.FileSystem.Drives
            ' Compares total capacity, not free space, among fixed drives only; with a 256 GB C:
            ' and a 1 TB D:, D:\ is returned.
            If disk.DriveType = DriveType.Fixed AndAlso disk.TotalSize > MaxSize Then
                MaxSize = disk.TotalSize
                BestPath = disk.RootDirectory.FullName
            End If
        Next
        ' When no fixed drive is found, BestPath is still empty and the result is just a
        ' backslash.
        If Not BestPath.EndsWith("\") Then BestPath = BestPath & "\"
        Return BestPath
        'Return disk with the most space
    End Function

    Public Shared Function StartApplication(url As String, Optional args As String = "") As Boolean
        If url = "" Then Return False
        ' A path without a colon, such as a relative one, is refused before the file system is
        ' touched.
        If Not url.Contains(":") Then Return False
        Try
            Dim f As New FileInfo(url)
            If Not f.Exists Then Return False
            ' C:\Tools\app.exe gives the name app here; if a process with that name is running,
            ' the call returns True without starting another copy.
            If IsProgramOpen(f.Name.Replace(".exe", "")) Then Return True
            Dim Prog As New Process()
            Prog.StartInfo.FileName = f.FullName
            Prog.StartInfo.WorkingDirectory = f.DirectoryName
            Prog.StartInfo.Arguments = args
            Return Prog.Start()
        Catch ex As Exception

        End Try
        Return False
    End Function
    Public Shared Function StartBriraRioApplication(VwSoft As String, Optional args As String = "") As Boolean
        VwSoft = GetMBSetupData(VwSoft, "execute")
        If VwSoft = "" Then Return False
        Return StartApplication(VwSoft, args)
    End Function

    Public Shared Function GetMBSetupData(VwSoft As String, Optional key As String = "execute") As String
        If VwSoft = "" Then Return ""
        Try
            ' Reads HKCU\Software\BriraRio\<VwSoft>. A missing key or value at any level returns
            ' an empty string.
            Using BriraRioKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\BriraRio")
                If BriraRioKey Is Nothing Then
                    Return ""
                End If
                Using SoftKey As RegistryKey = BriraRioKey.OpenSubKey(VwSoft)
                    If SoftKey Is Nothing Then
                        Return ""
                    End If
                    ' GetValue returns an Object that is converted to String on assignment; a
                    ' value that cannot convert throws, and the Catch below turns that into an
                    ' empty string.
                    Dim execute As String = SoftKey.GetValue(key)

                    If execute Is Nothing Then
                        Return ""
                    End If

                    Return execute
                End Using
            End Using

        Catch ex As Exception

        End Try
        Return ""
    End Function

    Public Shared Function IsMedialooksInstalled() As Boolean
        Try
            Dim MedialooksKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Medialooks\MFormats")
            If MedialooksKey Is Nothing Then
                Return False
            End If
            MedialooksKey.Close()
            Return True
        Catch ex As Exception

        End Try
        ' The user is asked only when reading the registry throws; any answer other than No counts
        ' as installed.
        If MsgBox("Is Medilooks Installed?", MsgBoxStyle.YesNo, "Error Checking Medialooks") = MsgBoxResult.No Then Return False
        Return True
    End Function
End Class
