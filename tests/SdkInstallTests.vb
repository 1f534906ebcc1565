Imports SolraZo

Public Class SdkInstallTests
    Inherits HostTest

    ''' <summary>
    ''' Reads a registration batch file that the SDK install writes under MformatsSDK; each line is
    ''' expected to be one regsvr32 command.
    ''' </summary>
    Private Shared Function Modules(bat As String) As String()
        Return File.ReadAllLines(Drive & "/DalriVia/MformatsSDK/" & bat)
    End Function

    <Fact>
    Public Sub AdvancedVideoEditorUnpacksAndRegistersTheSdk()
        Dim f = OpenMain()
        Install(f, f.btn_install_VideoEditor)
        Assert.True(File.Exists(Drive & "/DalriVia/MbVideoEditor/MbChannelEditor.exe"))
        ' The downloaded archive is deleted once it has been unpacked.
        Assert.False(File.Exists(Drive & "/DalriVia/MformatsSDK.zip"))
        Assert.True(Products_Module.MediaLooksInstalled)
        Dim registered = Modules("RegisterDLL_64Bit.bat").Concat(Modules("RegisterDLL_32Bit.bat")).ToList
        Assert.Equal(44, registered.Count)
        Assert.All(registered, Sub(line) Assert.StartsWith("regsvr32", line))
        Assert.Contains("regsvr32 /s c:\DalriVia\MformatsSDK\x86\MFOverlayHTML\Medialooks.Plugin.HTML.x86.dll", registered)
        Dim log = WindowsLogLines(44)
        Assert.Contains("regsvr32 c:\DalriVia\MformatsSDK\x64\MLProxy.dll", log)
        Assert.Contains("regsvr32 c:\DalriVia\MformatsSDK\x86\Medialooks.Codecs.SRT.x86.dll", log)
        f.Close()
    End Sub

    <Fact>
    Public Sub PlayoutControlsNeedTheSdkThenOnlinePlayoutUnpacksCasparCGAndInstallsTheTrimmer()
        Dim f = OpenMain()
        ' Without the SDK, both playout buttons show the same warning and start no download,
        ' leaving the worker idle and the button enabled.
        f.btn_install_PlayoutCG.PerformClick()
        f.btn_install_4ChPlayout_MediaLooks.PerformClick()
        Assert.Equal({"First Install and config 'Video Ware Play Server'", "First Install and config 'Video Ware Play Server'"}, Messages)
        Assert.False(f.AppDownloader_Worker.IsBusy)
        Assert.True(f.btn_install_PlayoutCG.Enabled)
        ' Main's load reads this key, so the form is reopened to see it.
        Registry.CurrentUser.CreateSubKey("Software\Medialooks\MFormats")
        f.Close()
        f = OpenMain()
        Install(f, f.btn_install_PlayoutCG)
        Assert.True(File.Exists(Drive & "/DalriVia/CasparCG Server 2.0.7/Server/casparcg.exe"))
        Assert.False(File.Exists(Drive & "/DalriVia/CasparCG Server 2.0.7.zip"))
        Assert.True(Products_Module.CasparCGInstalled)
        Assert.Equal("C:\DalriVia\SimpleVideoTrimmer\SimpleVideoTrimmer.exe", SystemOperations.GetMBSetupData("VideoTrimmer"))
        f.Close()
    End Sub

    <Fact>
    Public Sub FtpServerPackageRunsInTheWindowsInstallerAndIsDeleted()
        Dim f = OpenMain()
        Install(f, f.btn_install_ftpserver)
        Dim package = Path.GetFullPath(Drive & "/DalriVia/VWFtpServer/VW_FtpServer.msi")
        Assert.Equal({"msiexec /i " & package}, WindowsLogLines(1))
        Assert.False(File.Exists(package))
        f.Close()
        ' The package is put back as if left from an earlier install; the second install must
        ' still complete with no message box and log a second msiexec line.
        File.WriteAllText(package, "")
        f = OpenMain()
        Install(f, f.btn_install_ftpserver)
        Assert.Empty(Messages)
        Assert.Equal("FTP Server Install Complete", f.Label_Install_Info.Text)
        Assert.Equal(2, WindowsLogLines(2).Length)
        f.Close()
        File.WriteAllText(package, "")
        ' Called directly with the C:\ path, RunMSIInstaller reports success while the package
        ' exists.
        Assert.True(Products_Module.RunMSIInstaller("C:\DalriVia\VWFtpServer\VW_FtpServer.msi"))
    End Sub

    <Fact>
    Public Sub AtemControllerRegistersTheSwitcherApiUnlessAtemSoftwareControlIsThere()
        Dim f = OpenMain()
        ' Yes means ATEM Software Control is already present, so the switcher library is copied
        ' but not registered and no Windows log is written.
        Answer = DialogResult.Yes
        Install(f, f.btn_install_AtemControl)
        Assert.True(File.Exists(Drive & "/DalriVia/AtemControler/BMDSwitcherAPI.dll"))
        Assert.False(File.Exists(WindowsLog))
        f.Close()
        ' Reset empties the drive and the Windows log, so the second half starts from nothing.
        Reset()
        f = OpenMain()
        Answer = DialogResult.No
        Install(f, f.btn_install_AtemControl)
        Assert.Equal({"Do You have 'ATEM Software Control' installed?"}, Messages)
        Assert.Equal({"regsvr32 C:\DalriVia\AtemControler\BMDSwitcherAPI.dll"}, WindowsLogLines(1))
        f.Close()
    End Sub

    <Fact>
    Public Sub PlayServerStartsOnYes()
        Dim f = OpenMain()
        Answer = DialogResult.Yes
        Install(f, f.btn_install_4ChPlayServer_MediaLooks)
        Assert.Equal({"Do You want to start and configure Play Server?"}, Messages)
        Dim started = Drive & "/DalriVia/MbPlayServer/started.log"
        WaitFor(Function() File.Exists(started))
        Assert.Equal({"MbPlayServer.exe "}, File.ReadAllLines(started))
        f.Close()
    End Sub

    <Fact>
    Public Sub PlayServerWarnsOnNo()
        Dim f = OpenMain()
        Answer = DialogResult.No
        Install(f, f.btn_install_4ChPlayServer_MediaLooks)
        Assert.Equal("Don't forget to start and configure Play Server before run any other Video Ware application.", Messages.Last)
        Assert.False(File.Exists(Drive & "/DalriVia/MbPlayServer/started.log"))
        f.Close()
    End Sub

    <Fact>
    Public Sub UnZipFileSaysWhatIsMissingAndThrowsNothing()
        OpenMain().Close()
        ' UnZip holds the path of the 7-Zip program. A path that does not exist makes UnZipFile
        ' report the missing tool. Once the path is restored, the absent archive is reported
        ' instead, each as a message box and without an exception.
        Dim unzip = Products_Module.UnZip
        Products_Module.UnZip = unzip & ".missing"
        Products_Module.UnZipFile("C:\DalriVia\MformatsSDK.zip")
        Products_Module.UnZip = unzip
        Products_Module.UnZipFile("C:\DalriVia\MformatsSDK.zip")
        Assert.Equal({"7Zip not found.", "Can't found C:\DalriVia\MformatsSDK.zip"}, Messages)
    End Sub

    <Fact>
    Public Sub OptionalSdkModulesAreRegisteredOnlyWhenPresent()
        ' Only the x86 AJA device module and the two HTML plugins exist on the drive, so the AJA
        ' line must appear in the 32-bit batch file alone.
        For Each folder In {"x64", "x86/MFOverlayHTML"}
            Directory.CreateDirectory(Drive & "/DalriVia/MformatsSDK/" & folder)
        Next
        File.WriteAllText(Drive & "/DalriVia/MformatsSDK/x86/Medialooks.Device.AJA.x86.dll", "")
        File.WriteAllText(Drive & "/DalriVia/MformatsSDK/x86/MFOverlayHTML/Medialooks.Plugin.HTML.x86.dll", "")
        File.WriteAllText(Drive & "/DalriVia/MformatsSDK/x64/Medialooks.Plugin.HTML.x64.dll", "")
        Products_Module.RegisterMediaLooksDLL()
        Products_Module.RegisterMediaLooksDLL_64bit()
        Assert.Contains("regsvr32 /s c:\DalriVia\MformatsSDK\x86\Medialooks.Device.AJA.x86.dll", Modules("RegisterDLL_32Bit.bat"))
        Assert.Contains("regsvr32 /s c:\DalriVia\MformatsSDK\x86\MFOverlayHTML\Medialooks.Plugin.HTML.x86.dll", Modules("RegisterDLL_32Bit.bat"))
        Assert.DoesNotContain(Modules("RegisterDLL_64Bit.bat"), Function(line) line.Contains("AJA"))
        Assert.Contains("regsvr32 /s c:\DalriVia\MformatsSDK\x64\Medialooks.Plugin.HTML.x64.dll", Modules("RegisterDLL_64Bit.bat"))
        Assert.Equal(3, WindowsLogLines(3).Length)
    End Sub
End Class
