Imports SolraZo

Public Class SystemOperationsTests
    Inherits HostTest

    <Fact>
    Public Sub SetupDataOfAMissingKeyIsEmpty()
        Assert.Equal("", SystemOperations.GetMBSetupData("Encoder"))
        Registry.CurrentUser.CreateSubKey("Software\BriraRio\Encoder")
        Assert.Equal("", SystemOperations.GetMBSetupData("Encoder"))
        Assert.False(SystemOperations.StartBriraRioApplication("Encoder"))
    End Sub

    <Fact>
    Public Sub StartApplicationNeedsADriveAndAFile()
        Assert.False(SystemOperations.StartApplication("DalriVia\MbEncoderServer\MbEncoderServer.exe"))
        Assert.False(SystemOperations.StartApplication("C:\DalriVia\MbEncoderServer\MbEncoderServer.exe"))
    End Sub
End Class
