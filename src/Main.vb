''' <summary>
''' Installer window that downloads, unpacks and sets up a set of products, one at a time, on a
''' single BackgroundWorker. On load it checks fixed install paths on disk: it marks each installed
''' product's button green, changes its Tag to a "Re-Install" text, and sets the two prerequisite
''' flags in Products_Module. Each install button's Click handler does nothing while the worker is
''' busy; otherwise it stores itself in CurrentInstallAppButton, disables itself and starts
''' AppDownloader_Worker with that product's application ID. DoWork gets the product's XML file
''' list, builds a table of file names and local paths, and downloads any missing files. It then
''' unpacks and registers shared prerequisites when needed, and adds shortcuts and registry entries
''' for each ID. Progress codes 1, 112 and 911 drive the status label and animation.
''' RunWorkerCompleted reads e.Result (the ID on success, "-" otherwise) to update the button, and
''' may chain a follow-up install or offer to start the play server.
''' </summary>
Public Class Main
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Products are loaded first, so the worker's Products lookup and the install flags in
        ' Products_Module are ready before any button can be clicked.
        Products_Module.LoadProducts()

        ' With no command-line arguments the capture button stays disabled, so its "no demo"
        ' message can only appear when the program was started with arguments.
        If My.Application.CommandLineArgs.Count = 0 Then

            btn_install_4ChCapture.Enabled = False

        End If

        ' The SDK flag is true if its proxy DLL is at the fixed path; otherwise SystemOperations
        ' decides. DoWork reads the flag to skip downloading and unpacking the SDK zip, and two
        ' click handlers read it to refuse installs.
        If Products_Module.IsFileExists("C:\DalriVia\MformatsSDK\x64\MLProxy.dll") Then
            Products_Module.MediaLooksInstalled = True
        Else
            Products_Module.MediaLooksInstalled = SystemOperations.IsMedialooksInstalled
        End If
        ' The server flag is only ever set to True here, never reset to False. DoWork reads it to
        ' skip downloading and unpacking the server zip.
        If Products_Module.IsFileExists("C:\DalriVia\CasparCG Server 2.0.7\Server\casparcg.exe") Then
            Products_Module.CasparCGInstalled = True
        End If
        'VideoWareCore
        If Products_Module.IsFileExists("C:\DalriVia\VideoWareControlServer\VideoWareControlServer.exe") Then
            ' A LimeGreen ForeColor is the "already installed" mark, the same color
            ' RunWorkerCompleted applies after a successful install.
            btn_install_MbCore.ForeColor = Color.LimeGreen
            ' This Tag is replaced with fixed text, while most buttons below prefix their existing
            ' Tag. The Tag is what the hover handler shows in Label_Info and what the completion
            ' messages are built from.
            btn_install_MbCore.Tag = "Re-Install Mb Core"
        End If
        'Encoder Server
        If IsFolderExists("C:\DalriVia\MbEncoderServer") Then
            btn_install_EncoderServer.ForeColor = Color.LimeGreen
            btn_install_EncoderServer.Tag = "Re-Install Encoder Server"
        End If
        'Media Uploader
        If IsFolderExists("C:\DalriVia\MediaUploader") Then
            btn_install_MediaUploader.ForeColor = Color.LimeGreen
            btn_install_MediaUploader.Tag = "Re-Install Media Uploader"
        End If
        'Media Catalog
        If Products_Module.IsFileExists("C:\DalriVia\MbMediaCatalogAndTVControl\RemoteTVControl.exe") Then
            btn_install_TvControl.ForeColor = Color.LimeGreen
            ' Prefixing keeps the designer's Tag text. For example, a Tag of "Playlist" becomes
            ' "Re-Install Playlist", and a later failure message reads "Re-Install Playlist
            ' Install Failed".
            btn_install_TvControl.Tag = "Re-Install " & btn_install_TvControl.Tag
        End If
        If Products_Module.IsFileExists("C:\DalriVia\MbMediaCatalogAndTVControl\CasparMediaCatalog.exe") Then
            btn_install_MediaCatalog.ForeColor = Color.LimeGreen
            btn_install_MediaCatalog.Tag = "Re-Install " & btn_install_MediaCatalog.Tag
        End If
        'Tools
        'MediaFormat Tester
        If Products_Module.IsFileExists("C:\DalriVia\Tools\MediaFormatTester\MediaFormatTester.exe") Then
            btn_install_MediaCompare.ForeColor = Color.LimeGreen
            btn_install_MediaCompare.Tag = "Re-Install " & btn_install_MediaCompare.Tag
        End If
        'Core ======================================================================
        If Products_Module.IsFileExists("C:\DalriVia\MbVideoEditor\MbChannelEditor.exe") Then
            btn_install_VideoEditor.ForeColor = Color.LimeGreen
            btn_install_VideoEditor.Tag = "Re-Install " & btn_install_VideoEditor.Tag
        End If
        If Products_Module.IsFileExists("C:\DalriVia\CasparPlayOut_32bit\CasparPlayOut-32bit.exe") Then
            btn_install_PlayoutCG.ForeColor = Color.LimeGreen
            btn_install_PlayoutCG.Tag = "Re-Install " & btn_install_PlayoutCG.Tag
        End If
        If Products_Module.IsFileExists("C:\DalriVia\MbPlayServer\MbPlayServer.exe") Then
            btn_install_4ChPlayServer_MediaLooks.ForeColor = Color.LimeGreen
            btn_install_4ChPlayServer_MediaLooks.Tag = "Re-Install " & btn_install_4ChPlayServer_MediaLooks.Tag
        End If
        If Products_Module.IsFileExists("C:\DalriVia\MbPlayServer_Control\MbPlayServer_Control.exe") Then
            btn_install_4ChPlayout_MediaLooks.ForeColor = Color.LimeGreen
            btn_install_4ChPlayout_MediaLooks.Tag = "Re-Install " & btn_install_4ChPlayout_MediaLooks.Tag
        End If
        If Products_Module.IsFileExists("C:\DalriVia\VWCore\VWOrganization_Control.exe") Then
            btn_install_ou_control.ForeColor = Color.LimeGreen
            btn_install_ou_control.Tag = "Re-Install " & btn_install_ou_control.Tag
        End If
        '=============================================================================
        btn_install_SharedMediaManager.BackgroundImage = My.Resources.if_Video_58647.ToBitmap
        If Products_Module.IsFileExists("C:\DalriVia\SharedMediaManager\SharedMediaManager.exe") Then
            btn_install_SharedMediaManager.ForeColor = Color.LimeGreen
            btn_install_SharedMediaManager.Tag = "Re-Install " & btn_install_SharedMediaManager.Tag
        End If

        btn_install_ftpserver.BackgroundImage = My.Resources.ftp_drive.ToBitmap
        If Products_Module.IsFileExists("C:\DalriVia\VWFtpServer\VW_FtpServer.exe") Then
            btn_install_ftpserver.ForeColor = Color.LimeGreen
            btn_install_ftpserver.Tag = "Re-Install " & btn_install_ftpserver.Tag
        End If

        btn_install_MediaIngestTool.BackgroundImage = My.Resources.upload_icon_20622_Windows.ToBitmap
        If Products_Module.IsFileExists("C:\DalriVia\MediaIngest\VWMediaIngest.exe") Then
            btn_install_MediaIngestTool.ForeColor = Color.LimeGreen
            btn_install_MediaIngestTool.Tag = "Re-Install " & btn_install_MediaIngestTool.Tag
        End If
        'VideoWare News
        btn_install_news.BackgroundImage = My.Resources._192_1927144_news_icon_top_breaking_news_hd_png_download.ToBitmap
        If Products_Module.IsFileExists("C:\DalriVia\VideoWareNews\VideoWareNews.exe") Then
            btn_install_news.ForeColor = Color.LimeGreen
            btn_install_news.Tag = "Re-Install " & btn_install_news.Tag
        End If
        '=============================================================================
        btn_install_epg.BackgroundImage = My.Resources.EpgIcon.ToBitmap
        If Products_Module.IsFileExists("C:\DalriVia\EpgExport\EpgExporter.exe") Then
            btn_install_epg.ForeColor = Color.LimeGreen
            btn_install_epg.Tag = "Re-Install " & btn_install_epg.Tag
        End If

    End Sub

    ''' <summary>
    ''' Button of the install now running. Click handlers set it just before starting the worker.
    ''' RunWorkerCompleted reads it and sets it back to Nothing, so it stays Nothing during a run
    ''' chained from the completion handler.
    ''' </summary>
    Private CurrentInstallAppButton As Button

    Private Sub tbn_install_EncoderServer_Click(sender As Object, e As EventArgs) Handles btn_install_EncoderServer.Click
        ' RunWorkerAsync throws InvalidOperationException while the worker is busy, and a second
        ' click would also overwrite CurrentInstallAppButton. So a click during an install does
        ' nothing and the button stays enabled.
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        ' The pattern is the same in every install handler: remember the button, disable it
        ' against repeat clicks, and pass the product's application ID as the worker argument.
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("6ea7682a-e1b2-4afb-ab82-7d7c5cd08783")
    End Sub

    Private Sub tbn_install_MbCore_Click(sender As Object, e As EventArgs) Handles btn_install_MbCore.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("229f47aa-5c24-4dab-b87e-4182bdd8c4e5")
    End Sub

    Private Sub tbn_install_4ChPlayout_Click(sender As Object, e As EventArgs)
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("082742b6-4627-43c3-b990-3d7b73f5d27b")
    End Sub

    Private Sub tbn_install_MediaCatalog_Click(sender As Object, e As EventArgs) Handles btn_install_MediaCatalog.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("7c54343d-2aeb-4eb4-a46f-7c6df21efd0c")
    End Sub


    Private Sub tbn_install_MediaUploader_Click(sender As Object, e As EventArgs) Handles btn_install_MediaUploader.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("cc6da557-77c2-4d33-86c3-e6c0c86237d3")
    End Sub
    Private Sub tbn_install_TvControl_Click(sender As Object, e As EventArgs) Handles btn_install_TvControl.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("aa69f56c-7e73-45a9-9fca-bc3efd8e861b")
    End Sub

    Private Sub tbn_install_PlayoutCG_Click(sender As Object, e As EventArgs) Handles btn_install_PlayoutCG.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        ' Prerequisite gate: this install is refused until the SDK flag is true, and the button is
        ' left enabled so the user can try again later.
        If Not MediaLooksInstalled Then
            MsgBox("First Install and config 'Video Ware Play Server'")
            DirectCast(sender, Button).Enabled = True
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("9ee95fc0-c9c1-46e3-b8b4-0a79d30c42a7")
    End Sub
    Private Sub btn_install_SharedMediaManager_Click(sender As Object, e As EventArgs) Handles btn_install_SharedMediaManager.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("82206b57-8328-47a9-bf39-5006530083da")
    End Sub
    Private Sub tbn_install_TvControl_MouseEnter(sender As Object, e As EventArgs) Handles btn_install_TvControl.MouseEnter, _
        btn_install_VideoEditor.MouseEnter, _
        btn_install_PlayoutCG.MouseEnter, _
        btn_install_EncoderServer.MouseEnter, _
        btn_install_MbCore.MouseEnter, _
        btn_install_4ChPlayServer_MediaLooks.MouseEnter, _
        btn_install_4ChPlayout_MediaLooks.MouseEnter, _
        btn_install_4ChCapture.MouseEnter, _
        btn_install_MediaCatalog.MouseEnter, _
        btn_install_MediaUploader.MouseEnter, _
        btn_install_MediaCompare.MouseEnter, _
        btn_install_ou_control.MouseEnter, _
        btn_install_SharedMediaManager.MouseEnter, _
        btn_install_MediaIngestTool.MouseEnter, _
        btn_install_news.MouseEnter, _
        btn_install_ftpserver.MouseEnter, _
        btn_install_epg.MouseEnter

        ' sender is typed Object, so reading .Tag here is late-bound. The hover text is whatever
        ' each button's Tag holds after Main_Load changed it.
        Label_Info.Text = sender.Tag

    End Sub
    Private Sub btn_install_AtemControl_MouseEnter(sender As Object, e As EventArgs) Handles btn_install_AtemControl.MouseEnter
        Label_Info.Text = sender.Tag
    End Sub

    Private Sub tbn_install_4ChCapture_Click(sender As Object, e As EventArgs) Handles btn_install_4ChCapture.Click
        ' The capture product has no application ID and never starts the worker; clicking it only
        ' shows this message.
        MsgBox("There is no Demo version for this Software.")
    End Sub


    Private Sub tbn_install_MediaCompare_Click(sender As Object, e As EventArgs) Handles btn_install_MediaCompare.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("f9477857-6b48-4e18-94b3-4ee63f8ce8a2")
    End Sub

    Private Sub btn_install_AtemControl_Click(sender As Object, e As EventArgs) Handles btn_install_AtemControl.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("df001653-acf0-412d-8815-6dbc34cc9e50")
    End Sub

    Private Sub tbn_install_VideoEditor_Click(sender As Object, e As EventArgs) Handles btn_install_VideoEditor.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("63f01f14-05f8-4392-a5ad-fcf0452c6370")
    End Sub

    Private Sub tbn_install_4ChPlayServer_Control_MediaLooks_Click(sender As Object, e As EventArgs) Handles btn_install_4ChPlayout_MediaLooks.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        If Not MediaLooksInstalled Then
            MsgBox("First Install and config 'Video Ware Play Server'")
            DirectCast(sender, Button).Enabled = True
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("89042a3f-a725-4661-9a4a-e386b3aa06b2")
    End Sub
    Private Sub tbn_install_4ChPlayServer_MediaLooks_Click(sender As Object, e As EventArgs) Handles btn_install_4ChPlayServer_MediaLooks.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If

        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("497e99cc-3015-480e-98fb-fe388a124723")
    End Sub
    Private Sub btn_install_ou_control_Click(sender As Object, e As EventArgs) Handles btn_install_ou_control.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("818f01d1-35ad-49bc-944e-ff093dece02a")
    End Sub
    Private Sub btn_install_ftpserver_Click(sender As Object, e As EventArgs) Handles btn_install_ftpserver.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("4980cc56-da95-4eb9-879f-d04ad614088f")
    End Sub
    Private Sub btn_install_MediaIngestTool_Click(sender As Object, e As EventArgs) Handles btn_install_MediaIngestTool.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("fae36281-a497-422c-92c8-933c42a51b84")
    End Sub
    Private Sub btn_install_news_Click(sender As Object, e As EventArgs) Handles btn_install_news.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("c198a2e0-f800-44b8-89ed-936d14d9fc46")
    End Sub
    Private Sub btn_install_epg_Click(sender As Object, e As EventArgs) Handles btn_install_epg.Click
        If AppDownloader_Worker.IsBusy Then
            Exit Sub
        End If
        CurrentInstallAppButton = DirectCast(sender, Button)
        CurrentInstallAppButton.Enabled = False
        AppDownloader_Worker.RunWorkerAsync("56147e3c-0552-44c1-ac00-044a7aa3848e")
    End Sub
    Private Function IsFolderExists(fold As String) As Boolean
        ' Any exception from the directory check counts as "not present", so a bad path marks
        ' nothing as installed instead of failing the load.
        Try
            Return My.Computer.FileSystem.DirectoryExists(fold)
        Catch ex As Exception
        End Try
        Return False

    End Function
    Private Sub AppDownloader_Worker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles AppDownloader_Worker.DoWork

        ' The argument is the application ID from the click handler, or the chained ID passed in
        ' from RunWorkerCompleted.
        Dim ApplicationUniqueID As String = CType(e.Argument, String)
        ' Thread.Name can be set only once per thread, and worker threads may be reused from the
        ' pool, so the name is set only when it is still empty.
        If System.Threading.Thread.CurrentThread.Name Is Nothing Then System.Threading.Thread.CurrentThread.Name = "Installer"
        ' "-" is the failure value. Every Exit Sub below leaves it in place, and only the last
        ' line replaces it with the ID, which RunWorkerCompleted treats as success.
        e.Result = "-"
        ' Progress code 1 is the only code that makes the install animation visible in
        ' ProgressChanged.
        AppDownloader_Worker.ReportProgress(1, "Downloading files...")
        System.Threading.Thread.Sleep(1000)
        Dim xmldoc As Xml.XmlDocument = ProductData.GetAppData(ApplicationUniqueID)
        ' With no file list for this ID, code 911 with an empty string clears the status label,
        ' and the run ends as a failure.
        If xmldoc Is Nothing Then
            AppDownloader_Worker.ReportProgress(911, "")
            Exit Sub
        End If

        Dim wclient = New Net.WebClient

        ' The table maps each remote file name (the "file" attribute) to its local target path. It
        ' drives both the download loop and the later choice of the .msi path.
        Dim InstallFiles As New Hashtable

        'Download Files
        For Each xmlelem As Xml.XmlElement In xmldoc.DocumentElement.ChildNodes

            ' An element whose text is "-" takes its folder from the Products entry for this ID,
            ' or an empty folder (GlobalSoftFolder itself) when that ID has no entry.
            If xmlelem.InnerText = "-" Then

                If Products.ContainsKey(ApplicationUniqueID) Then
                    xmlelem.InnerText = Products(ApplicationUniqueID)
                Else
                    xmlelem.InnerText = ""
                End If

            End If
            Try

                ' Slashes in the XML folder become backslashes, and the folder is created before
                ' any download into it, because DownloadFile does not create missing directories.
                My.Computer.FileSystem.CreateDirectory(GlobalSoftFolder & "\" & xmlelem.InnerText.Replace("/", "\"))

                Select Case xmlelem.GetAttribute("file")

                    ' The two prerequisite zips are queued only while their install flag is false,
                    ' so an already present SDK or server is never downloaded again.
                    Case "MformatsSDK.zip"
                        If Not Products_Module.MediaLooksInstalled Then
                            ' Hashtable.Add throws on a duplicate key, so a second element for the
                            ' same prerequisite zip lands in the Catch below and fails the whole
                            ' run. The Case Else branch avoids this with its ContainsKey check.
                            InstallFiles.Add(xmlelem.GetAttribute("file"), GlobalSoftFolder & "\" & xmlelem.InnerText.Replace("/", "\") & "\" & xmlelem.GetAttribute("file"))
                        End If
                    Case "CasparCG Server 2.0.7.zip"
                        If Not Products_Module.CasparCGInstalled Then
                            InstallFiles.Add(xmlelem.GetAttribute("file"), GlobalSoftFolder & "\" & xmlelem.InnerText.Replace("/", "\") & "\" & xmlelem.GetAttribute("file"))
                        End If
                    Case Else
                        If Not InstallFiles.ContainsKey(xmlelem.GetAttribute("file")) Then
                            Dim fileNameString As String = xmlelem.GetAttribute("file")
                            ' Only the local file name is shortened, and the text from the last
                            ' slash on is kept, slash included. For example, "bin/app.exe" has
                            ' LastIndexOf 3 and yields "/app.exe", while the key and download URL
                            ' keep the full "bin/app.exe".
                            If fileNameString.Contains("/") Then
                                fileNameString = fileNameString.Substring(fileNameString.LastIndexOf("/"))
                            End If
                            InstallFiles.Add(xmlelem.GetAttribute("file"), GlobalSoftFolder & "\" & xmlelem.InnerText.Replace("/", "\") & "\" & fileNameString)
                        End If
                End Select

            Catch ex As Exception
                ' Any failure while building the table ends the run as a failure (code 911) after
                ' a message box.
                MsgBox(ex.Message)
                AppDownloader_Worker.ReportProgress(911, "")
                Exit Sub
            End Try

        Next

        ' FilesCount counts down once per file so the status shows how many files remain. With 3
        ' files the label reads "... 3", then "... 2", then "... 1".
        Dim FilesCount As Integer = InstallFiles.Count

        Dim msiFilePath As String = ""
        For Each sourceFile As String In InstallFiles.Keys

            AppDownloader_Worker.ReportProgress(112, "Downloading files... " & FilesCount.ToString)
            Try
                ' msiFilePath ends up as the local path of the last .msi key enumerated, and stays
                ' "" if there is none. It is recorded even when the file already exists, so
                ' RunMSIInstaller still gets a path on a re-install.
                If sourceFile.EndsWith(".msi") Then msiFilePath = CStr(InstallFiles.Item(sourceFile))
                ' Files already at their target path are not downloaded again, so a re-install
                ' reuses earlier downloads, including partial files left by a failed run.
                If Not My.Computer.FileSystem.FileExists(CStr(InstallFiles.Item(sourceFile))) Then

                    If sourceFile.EndsWith(".msi") Then
                        ' .msi files come from the uriSoftString base and all others from
                        ' uristring. The key, which may contain slashes, is appended as-is to form
                        ' the URL.
                        wclient.DownloadFile(uriSoftString & sourceFile, CStr(InstallFiles.Item(sourceFile)))
                    Else
                        wclient.DownloadFile(uristring & sourceFile, CStr(InstallFiles.Item(sourceFile)))
                    End If

                End If
            Catch ex As Exception
                ' A failed download stops at once. Files already downloaded stay on disk, and the
                ' later steps (unzip, shortcuts, registry) are skipped.
                MsgBox(ex.Message)
                AppDownloader_Worker.ReportProgress(911, "")
                Exit Sub
            End Try


            FilesCount -= 1
        Next

        ''In some apps, first action is extract zip file
        Select Case ApplicationUniqueID
            'PlayOut
            Case "9ee95fc0-c9c1-46e3-b8b4-0a79d30c42a7", "082742b6-4627-43c3-b990-3d7b73f5d27b"
                ' For the two playout IDs, the server zip is unpacked from its fixed path only
                ' while the flag is false. The flag becomes true only if the server executable
                ' exists afterwards, so a failed unpack will be tried again on the next run.
                If Not Products_Module.CasparCGInstalled Then
                    AppDownloader_Worker.ReportProgress(112, "Extracting files...")
                    Products_Module.UnZipFile("C:\DalriVia\CasparCG Server 2.0.7.zip")
                    If Products_Module.IsFileExists("C:\DalriVia\CasparCG Server 2.0.7\Server\casparcg.exe") Then
                        Products_Module.CasparCGInstalled = True
                    End If
                End If

            Case "497e99cc-3015-480e-98fb-fe388a124723", "63f01f14-05f8-4392-a5ad-fcf0452c6370"
                ' The SDK is unpacked for the play-server and video-editor IDs. The DLLs are
                ' registered and the flag is set only once the proxy DLL is found, so the
                ' click-handler gates stay closed until then.
                If Not Products_Module.MediaLooksInstalled Then
                    AppDownloader_Worker.ReportProgress(112, "Extracting files...")
                    Products_Module.UnZipFile("C:\DalriVia\MformatsSDK.zip")
                    If Products_Module.IsFileExists("C:\DalriVia\MformatsSDK\x64\MLProxy.dll") Then
                        AppDownloader_Worker.ReportProgress(112, "Registering components...")
                        System.Threading.Thread.Sleep(1000)
                        Products_Module.RegisterMediaLooksDLL_64bit()
                        Products_Module.RegisterMediaLooksDLL()
                        Products_Module.MediaLooksInstalled = True
                    End If
                End If
        End Select

        ' Second step for each ID: desktop shortcuts and registry entries for the installed
        ' executable. An ID with no Case here still counts as a success.
        Select Case ApplicationUniqueID

            Case "6ea7682a-e1b2-4afb-ab82-7d7c5cd08783" 'Encoder Service
                CreateShortCut("C:\DalriVia\MbEncoderServer\MbEncoderServer.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Encoder")
                AddMeToRegistry("Encoder", "C:\DalriVia\MbEncoderServer\MbEncoderServer.exe")
            Case "422550a5-c50e-4bb6-a57f-5c44c43f5713" 'Mb Core
                CreateShortCut("C:\DalriVia\MbControlServer\MbControlServer.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Agent")
                AddMeToRegistry("WVAgent", "C:\DalriVia\MbControlServer\MbControlServer.exe")
                ' Besides AddMeToRegistry, this product also gets a Run entry with the
                ' "tasks=enable=all" argument.
                AddToRegistry_Run("WVAgent", "C:\DalriVia\MbControlServer\MbControlServer.exe", "tasks=enable=all")
            Case "229f47aa-5c24-4dab-b87e-4182bdd8c4e5" 'Video Ware Core
                CreateShortCut("C:\DalriVia\VideoWareControlServer\VideoWareControlServer.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Agent")
                AddMeToRegistry("WVAgent", "C:\DalriVia\VideoWareControlServer\VideoWareControlServer.exe")
                AddToRegistry_Run("WVAgent", "C:\DalriVia\VideoWareControlServer\VideoWareControlServer.exe", "tasks=enable=all")


            Case "082742b6-4627-43c3-b990-3d7b73f5d27b"

                'media catalog
            Case "7c54343d-2aeb-4eb4-a46f-7c6df21efd0c"
                CreateShortCut("C:\DalriVia\MbMediaCatalogAndTVControl\CasparMediaCatalog.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Media Catalog")
            Case "cc6da557-77c2-4d33-86c3-e6c0c86237d3" 'Media Uploader
                CreateShortCut("C:\DalriVia\MediaUploader\MediaUploader.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Uploader")
                AddMeToRegistry("MediaUploader", "C:\DalriVia\MediaUploader\MediaUploader.exe")
            Case "aa69f56c-7e73-45a9-9fca-bc3efd8e861b" 'Remote TV Control = playlist editor
                CreateShortCut("C:\DalriVia\MbMediaCatalogAndTVControl\RemoteTVControl.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Playlist")

            Case "9ee95fc0-c9c1-46e3-b8b4-0a79d30c42a7"
                CreateShortCut("C:\DalriVia\CasparPlayOut_32bit\CasparPlayOut-32bit.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Playout Control")

            Case "f9477857-6b48-4e18-94b3-4ee63f8ce8a2"
                CreateShortCut("C:\DalriVia\Tools\MediaFormatTester\MediaFormatTester.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "Media Format Tester")

            Case "63f01f14-05f8-4392-a5ad-fcf0452c6370"
                CreateShortCut("C:\DalriVia\MbVideoEditor\MbChannelEditor.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Video Editor")
                AddMeToRegistry("MbChannelEditor", "C:\DalriVia\MbVideoEditor\MbChannelEditor.exe")

            Case "89042a3f-a725-4661-9a4a-e386b3aa06b2"
                CreateShortCut("C:\DalriVia\MbPlayServer_Control\MbPlayServer_Control.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Play Control")

            Case "497e99cc-3015-480e-98fb-fe388a124723"
                CreateShortCut("C:\DalriVia\MbPlayServer\MbPlayServer.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Play Server")
                AddMeToRegistry("MbPlayServer", "C:\DalriVia\MbPlayServer\MbPlayServer.exe")
            Case "818f01d1-35ad-49bc-944e-ff093dece02a"
                CreateShortCut("C:\DalriVia\VWCore\VWOrganization_Control.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Organization")
            Case "82206b57-8328-47a9-bf39-5006530083da"
                AddMeToRegistry("SharedMedia", "C:\DalriVia\SharedMediaManager\SharedMediaManager.exe")
            Case "4980cc56-da95-4eb9-879f-d04ad614088f"
                ' The FTP server is installed by running the downloaded .msi, using the path
                ' picked up in the download loop, which is "" if no .msi was listed.
                RunMSIInstaller(msiFilePath)
            Case "df001653-acf0-412d-8815-6dbc34cc9e50"
                CreateShortCut("C:\DalriVia\AtemControler\MbAtemControl.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW ATEM Control")
                AddMeToRegistry("MbAtemControl", "C:\DalriVia\AtemControler\MbAtemControl.exe")
                RegisterAtemDLL()
            Case "fae36281-a497-422c-92c8-933c42a51b84"
                CreateShortCut("C:\DalriVia\MediaIngest\VWMediaIngest.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW Media Ingest")
            Case "c198a2e0-f800-44b8-89ed-936d14d9fc46"
                CreateShortCut("C:\DalriVia\VideoWareNews\VideoWareNews.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW News Editor")
                AddMeToRegistry("VideoWareNews", "C:\DalriVia\VideoWareNews\VideoWareNews.exe")
            Case "56147e3c-0552-44c1-ac00-044a7aa3848e"
                CreateShortCut("C:\DalriVia\EpgExport\EpgExporter.exe", My.Computer.FileSystem.SpecialDirectories.Desktop, "VW EPG Export")
                AddMeToRegistry("EpgExport", "C:\DalriVia\EpgExport\EpgExporter.exe")
            Case "0da9d15a-767a-466e-8382-baa59a2474dd"
                ' This ID has no button. It runs only when RunWorkerCompleted chains it after the
                ' playout install, so it gets only a registry entry and no shortcut.
                AddMeToRegistry("VideoTrimmer", "C:\DalriVia\SimpleVideoTrimmer\SimpleVideoTrimmer.exe")
        End Select
        ' Reaching this line is the only way a run succeeds. Failures in the shortcut and registry
        ' calls are not caught here and become e.Error in RunWorkerCompleted.
        e.Result = ApplicationUniqueID
    End Sub
    Private Sub AppDownloader_Worker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles AppDownloader_Worker.ProgressChanged

        ' Codes 112 and 911 only replace the label text; 911 always comes with "", which blanks
        ' it. The animation is hidden only in RunWorkerCompleted.
        Select Case e.ProgressPercentage
            Case 1
                Installing_UI_Animation.Visible = True
        End Select


        ' Every ReportProgress call in DoWork passes a string, so UserState is never Nothing here.
        Label_Install_Info.Text = e.UserState.ToString()
    End Sub

    Private Sub AppDownloader_Worker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles AppDownloader_Worker.RunWorkerCompleted

        ' The animation turned on by code 1 is hidden on every completion, whether the run
        ' succeeded or failed.
        Installing_UI_Animation.Visible = False
        ' A worker that threw has no result, and one that stopped early left "-".
        Dim result As String = If(e.Error Is Nothing, e.Result.ToString, "-")
        ' CurrentInstallAppButton is Nothing for a chained run, so that run changes no button and
        ' only the Select Case below applies.
        If Not CurrentInstallAppButton Is Nothing Then

            ' On failure the button is enabled again for another try. On success it turns green
            ' and stays disabled for the rest of the session.
            If result = "-" Then
                Label_Install_Info.Text = CurrentInstallAppButton.Tag.ToString & " Install Failed"
                CurrentInstallAppButton.Enabled = True
            Else
                Label_Install_Info.Text = CurrentInstallAppButton.Tag.ToString & " Install Complete"
                CurrentInstallAppButton.ForeColor = Color.LimeGreen
                CurrentInstallAppButton.Enabled = False
            End If
            CurrentInstallAppButton = Nothing
        End If
        Select Case result

            Case "9ee95fc0-c9c1-46e3-b8b4-0a79d30c42a7"
                ' A successful playout install chains the extra product's install. The worker is
                ' no longer busy once this event is raised, so RunWorkerAsync can be called again
                ' here.
                AppDownloader_Worker.RunWorkerAsync("0da9d15a-767a-466e-8382-baa59a2474dd")
            Case "497e99cc-3015-480e-98fb-fe388a124723"
                ' After the play server installs, the user may start it now. If they decline, they
                ' are only reminded that it must be started before the other applications.
                If MsgBox("Do You want to start and configure Play Server?", MsgBoxStyle.YesNo, "Video Ware Play Server") = MsgBoxResult.Yes Then
                    If Not SystemOperations.StartBriraRioApplication("MbPlayServer", "") Then
                        MsgBox("Error starting Play Server", MsgBoxStyle.Critical, "Video Ware Play Server")

                    End If
                Else
                    MsgBox("Don't forget to start and configure Play Server before run any other Video Ware application.", MsgBoxStyle.Information, "Warning")
                End If
            Case Else

        End Select

    End Sub
End Class
