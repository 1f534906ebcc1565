Imports SolraZo

Public Class SystemOperationsTests
    Inherits HostTest

    <Fact>
    Public Sub SetupDataOfAMissingKeyIsEmpty()
        ' A missing key and a key with no values both read as an empty string, and starting such
        ' an application returns False.
        Assert.Equal("", SystemOperations.GetMBSetupData("Encoder"))
        Registry.CurrentUser.CreateSubKey("Software\BriraRio\Encoder")
        Assert.Equal("", SystemOperations.GetMBSetupData("Encoder"))
        Assert.False(SystemOperations.StartBriraRioApplication("Encoder"))
    End Sub

    <Fact>
    Public Sub StartApplicationNeedsADriveAndAFile()
        ' A path without a drive letter and a full path to a file absent from the drive both
        ' return False.
        Assert.False(SystemOperations.StartApplication("DalriVia\MbEncoderServer\MbEncoderServer.exe"))
        Assert.False(SystemOperations.StartApplication("C:\DalriVia\MbEncoderServer\MbEncoderServer.exe"))
    End Sub

    <Fact>
    Public Sub FindsAndEndsAProgramByItsName()
        ' A random name keeps the probe from matching another running program; the copy of
        ' /bin/sleep gives a process that stays alive for 60 seconds under that name.
        Dim name = "szprobe" & New Random().Next(1000, 9999)
        Dim program = Path.Combine(Path.GetTempPath(), name)
        File.Copy("/bin/sleep", program, True)
        Dim started = Process.Start(program, "60")
        Assert.True(SystemOperations.IsProgramOpen(name))
        Assert.Equal(program, SystemOperations.GetProcessFileName(name))
        Assert.True(SystemOperations.KillProcess(name))
        Assert.True(started.WaitForExit(10000))
        Assert.False(SystemOperations.IsProgramOpen(name))
        File.Delete(program)
    End Sub

    <Fact>
    Public Sub LargestLocalDriveIsAFixedDriveRoot()
        Dim roots = DriveInfo.GetDrives().Where(Function(d) d.DriveType = DriveType.Fixed).Select(Function(d) d.RootDirectory.FullName)
        ' The trailing backslash is trimmed before the result is compared with the fixed drives'
        ' root names.
        Assert.Contains(SystemOperations.GetLargestLocalDrive().TrimEnd("\"c), roots)
    End Sub
End Class
