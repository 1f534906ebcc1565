Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program inside a test as stubs/start runs it: on the stand-in vendor server, drive,
''' Desktop and registry. Opens Main as the program does, pumps its messages and answers the message
''' boxes that it opens, recording their texts.
''' </summary>
Module Ui
    Public Answer As DialogResult = DialogResult.OK
    Public Messages As New List(Of String)
    Public ReadOnly Drive As String = Path.Combine(Environment.GetEnvironmentVariable("WINROOT"), "C")
    ''' <summary>Where the stand-ins for regsvr32 and the Windows Installer note what they did.</summary>
    Public ReadOnly WindowsLog As String = Path.Combine(Environment.GetEnvironmentVariable("WINROOT"), "../windows.log")
    ''' <summary>The vendor server's folder: a copy of stubs/catalog that a test may change.</summary>
    Public ReadOnly Catalog As String = Path.Combine(Environment.GetEnvironmentVariable("WINROOT"), "../catalog")
    Private WithEvents Answerer As Windows.Forms.Timer

    Sub New()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = CType(free.LocalEndpoint, Net.IPEndPoint).Port.ToString
        free.Stop()
        FileIO.FileSystem.CopyDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/catalog"), Catalog, True)
        Call New Thread(Sub() Global.VendorServer.VendorServer.Main({port, Catalog})) With {.IsBackground = True}.Start()
        Dim address = "http://127.0.0.1:" & port & "/"
        SolraZo.My.MySettings.Default("VersionScript") = address & "GetApps.php"
        SolraZo.Products_Module.ProductData = New SolraZo.MbSoftInfo
        SolraZo.Products_Module.uristring = address & "updates/"
        SolraZo.Products_Module.uriSoftString = address & "softs/"
    End Sub

    ''' <summary>Empties the drive, the Desktop, the Windows log and the vendors' registry keys.</summary>
    Public Sub Reset()
        File.Delete(WindowsLog)
        Dim desktop = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        For Each folder In {Drive, desktop}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
        Next
        Registry.CurrentUser.DeleteSubKeyTree("Software\BriraRio", False)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Medialooks", False)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft\Windows\CurrentVersion\Run", False)
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        SolraZo.Products_Module.MediaLooksInstalled = False
        SolraZo.Products_Module.CasparCGInstalled = False
    End Sub

    Public Function OpenMain(ParamArray args As String()) As SolraZo.Main
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(SolraZo.My.MyProject.Application, New ObjectModel.ReadOnlyCollection(Of String)(args))
        SolraZo.Products_Module.Products.Clear()
        Messages.Clear()
        Answer = DialogResult.OK
        If Answerer Is Nothing Then Answerer = New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
        Dim f As New SolraZo.Main
        f.Show()
        Return f
    End Function

    ''' <summary>Clicks a product's button and waits until its install, and what follows it, ends.</summary>
    Public Sub Install(f As SolraZo.Main, button As Button)
        button.PerformClick()
        WaitFor(Function() Not f.AppDownloader_Worker.IsBusy AndAlso Not f.Installing_UI_Animation.Visible)
    End Sub

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The lines of the Windows log, once it holds at least count of them.</summary>
    Public Function WindowsLogLines(count As Integer) As String()
        WaitFor(Function() File.Exists(WindowsLog) AndAlso File.ReadAllLines(WindowsLog).Length >= count)
        Return File.ReadAllLines(WindowsLog)
    End Function

    Public Sub WaitFor(done As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim limit = Date.Now.AddSeconds(seconds)
        Do Until done()
            If Date.Now > limit Then Throw New TimeoutException
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub
End Module

''' <summary>Each test starts on an empty drive, Desktop and vendor registry.</summary>
Public MustInherit Class HostTest
    Sub New()
        Reset()
    End Sub
End Class
