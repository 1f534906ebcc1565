Public Class InstallTests
    Inherits HostTest

    <Fact>
    Public Sub LoadMarksInstalledProductsAndNotesSdkAndCasparCG()
        Directory.CreateDirectory(Drive & "/DalriVia/MbEncoderServer")
        Directory.CreateDirectory(Drive & "/DalriVia/MformatsSDK/x64")
        File.WriteAllText(Drive & "/DalriVia/MformatsSDK/x64/MLProxy.dll", "")
        Directory.CreateDirectory(Drive & "/DalriVia/CasparCG Server 2.0.7/Server")
        File.WriteAllText(Drive & "/DalriVia/CasparCG Server 2.0.7/Server/casparcg.exe", "")
        Dim f = OpenMain()
        Assert.Equal(Color.LimeGreen, f.btn_install_EncoderServer.ForeColor)
        Assert.Equal("Re-Install Encoder Server", f.btn_install_EncoderServer.Tag)
        Assert.Equal("Media Catalog", f.btn_install_MediaCatalog.Tag)
        Assert.True(SolraZo.Products_Module.MediaLooksInstalled)
        Assert.True(SolraZo.Products_Module.CasparCGInstalled)
        f.Close()
    End Sub

    <Fact>
    Public Sub MedialooksRegistryKeyCountsAsInstalled()
        Registry.CurrentUser.CreateSubKey("Software\Medialooks\MFormats")
        OpenMain().Close()
        Assert.True(SolraZo.Products_Module.MediaLooksInstalled)
    End Sub

    <Fact>
    Public Sub EncoderServerInstallsFilesShortcutAndRegistryEntry()
        Dim f = OpenMain()
        Install(f, f.btn_install_EncoderServer)
        Assert.True(File.Exists(Drive & "/DalriVia/MbEncoderServer/MbEncoderServer.exe"))
        Assert.True(File.Exists(Drive & "/DalriVia/Encoder Server/encoder.ini"), "a ""-"" entry lands in the product's named folder")
        Assert.Contains("TargetPath=C:\DalriVia\MbEncoderServer\MbEncoderServer.exe",
                        File.ReadAllLines(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "/VW Encoder.lnk"))
        Assert.Equal("C:\DalriVia\MbEncoderServer\MbEncoderServer.exe", SolraZo.SystemOperations.GetMBSetupData("Encoder"))
        Assert.Equal("Encoder Server Install Complete", f.Label_Install_Info.Text)
        Assert.False(f.btn_install_EncoderServer.Enabled)
        Assert.Equal(Color.LimeGreen, f.btn_install_EncoderServer.ForeColor)
        f.Close()
    End Sub

    <Fact>
    Public Sub CoreAgentStartsWithWindowsWithItsTasks()
        Dim f = OpenMain()
        Install(f, f.btn_install_MbCore)
        Assert.Equal("""C:\DalriVia\VideoWareControlServer\VideoWareControlServer.exe"" tasks=enable=all",
                     Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("WVAgent"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClickWhileAnInstallRunsIsIgnored()
        Dim f = OpenMain()
        f.btn_install_MediaUploader.PerformClick()
        Install(f, f.btn_install_news)
        Assert.True(f.btn_install_news.Enabled)
        Assert.False(Directory.Exists(Drive & "/DalriVia/VideoWareNews"))
        Assert.Equal("Media Uploader Install Complete", f.Label_Install_Info.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ProductUnknownToTheServerLeavesNoFiles()
        Dim f = OpenMain()
        f.AppDownloader_Worker.RunWorkerAsync("00000000-0000-0000-0000-000000000000")
        WaitFor(Function() Not f.AppDownloader_Worker.IsBusy)
        Assert.Empty(Directory.GetFileSystemEntries(Drive))
        f.Close()
    End Sub
End Class
