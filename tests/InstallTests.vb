Public Class InstallTests
    Inherits HostTest

    <Fact>
    Public Sub LoadMarksInstalledProductsAndNotesSdkAndCasparCG()
        ' Load is expected to detect the folder and the two program files; MLProxy.dll and
        ' casparcg.exe are written empty, so only their presence counts.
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
        ' Media Uploader starts without waiting, so its install is still running when news is
        ' clicked; Install then waits for the uploader's worker to end.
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

    <Fact>
    Public Sub InstallThatFailsIsReportedAndCanBeRetried()
        Dim f = OpenMain()
        ' This replaces the EPG manifest in the catalog copy; Ui's module constructor makes that
        ' copy only once, so the changed manifest stays for the rest of the run.
        File.WriteAllText(Catalog & "/apps/56147e3c-0552-44c1-ac00-044a7aa3848e.xml", "<app><!-- tools --><file file=""EpgExporter.exe"">EpgExport</file></app>")
        Install(f, f.btn_install_epg)
        Assert.Equal("EPG Export Install Failed", f.Label_Install_Info.Text)
        Assert.True(f.btn_install_epg.Enabled)
        Dim updates = SolraZo.Products_Module.uristring
        Dim apps = SolraZo.My.MySettings.Default.VersionScript
        Try
            SolraZo.Products_Module.uristring = updates & "missing/"
            Install(f, f.btn_install_news)
            Assert.Single(Messages)
            Assert.Equal("", SolraZo.SystemOperations.GetMBSetupData("VideoWareNews"))
            SolraZo.My.MySettings.Default("VersionScript") = apps.Replace("GetApps", "Missing")
            SolraZo.Products_Module.ProductData = New SolraZo.MbSoftInfo
            Install(f, f.btn_install_news)
            Assert.Equal("Video Ware News Install Failed", f.Label_Install_Info.Text)
            Assert.NotEqual(Color.LimeGreen, f.btn_install_news.ForeColor)
        Finally
            ' Ui's addresses and settings are shared by every later test, so they are restored
            ' even when an assertion fails.
            SolraZo.Products_Module.uristring = updates
            SolraZo.My.MySettings.Default("VersionScript") = apps
            SolraZo.Products_Module.ProductData = New SolraZo.MbSoftInfo
        End Try
        Install(f, f.btn_install_news)
        Assert.Equal("Video Ware News Install Complete", f.Label_Install_Info.Text)
        f.Close()
    End Sub
End Class
