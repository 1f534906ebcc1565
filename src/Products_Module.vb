' Holds install-time helpers for a suite of programs: a table of product ids and display names,
' archive extraction through a bundled command-line archiver, silent COM registration of SDK
' libraries from fixed folders, per-user registry entries, shortcut creation and running an
' installer file. Module fields are set once, when the module is first used, so the
' settings-derived strings and the archiver path keep the values from that moment. Extraction and
' installer runs block the caller until the child process exits, then delete their input file.
' Every regsvr32 call is started without waiting for it to finish. Most routines swallow
' exceptions and report problems only through message boxes or a Boolean result.
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Members of a VB module are implicitly Shared and visible project-wide, so these fields act as
''' application-wide state that any form can read or change.
''' </summary>
Module Products_Module
    ''' <summary>
    ''' The register routines below hard-code their own C:\DalriVia paths instead of reading this
    ''' value, so changing it does not move them.
    ''' </summary>
    Public GlobalSoftFolder As String = "C:\DalriVia"
    ''' <summary>
    ''' Copied from application settings when the module initializes, so later changes to the
    ''' settings are not seen here unless the field is reassigned.
    ''' </summary>
    Public uristring As String = My.Settings.uristring
    Public uriSoftString As String = My.Settings.uriSoftString
    ''' <summary>
    ''' Full path of the archiver that UnZipFile runs, built from the folder holding the running
    ''' executable; if the app lives in C:\Apps\Setup, the path becomes C:\Apps\Setup\7za.exe.
    ''' </summary>
    Public UnZip As String = My.Application.Info.DirectoryPath + "\7za.exe"
    Public MediaLooksInstalled As Boolean = False
    Public CasparCGInstalled As Boolean = False

    ''' <summary>
    ''' Keys are product id strings in GUID form and values are display names; LoadProducts fills
    ''' it.
    ''' </summary>
    Public Products As New Hashtable
    ''' <summary>
    ''' A single shared instance created when the module initializes; nothing in this module fills
    ''' its contents.
    ''' </summary>
    Public ProductData As New MbSoftInfo

    ''' <summary>
    ''' Adds fixed id-to-name pairs to Products. Hashtable.Add throws ArgumentException for a key
    ''' that already exists, so a second call without clearing Products fails on the first entry;
    ''' run it once.
    ''' </summary>
    Public Sub LoadProducts()
        Products.Add("818f01d1-35ad-49bc-944e-ff093dece02a", "Organization Control")
        Products.Add("03e7a480-998a-4cdb-92cb-e8511af1324b", "4Ch Capture")
        Products.Add("082742b6-4627-43c3-b990-3d7b73f5d27b", "4Ch Playout (Caspar Frontend)")
        Products.Add("89042a3f-a725-4661-9a4a-e386b3aa06b2", "4Ch Playout Control")
        Products.Add("497e99cc-3015-480e-98fb-fe388a124723", "4Ch Playout Server")
        Products.Add("63f01f14-05f8-4392-a5ad-fcf0452c6370", "Channel Editor")
        Products.Add("82206b57-8328-47a9-bf39-5006530083da", "Channel Media Control")
        Products.Add("422550a5-c50e-4bb6-a57f-5c44c43f5713", "Control Server")
        Products.Add("6ea7682a-e1b2-4afb-ab82-7d7c5cd08783", "Encoder Server")
        Products.Add("7c54343d-2aeb-4eb4-a46f-7c6df21efd0c", "Media Catalog")
        Products.Add("9ee95fc0-c9c1-46e3-b8b4-0a79d30c42a7", "Playout (Caspar Frontend)")
        Products.Add("aa69f56c-7e73-45a9-9fca-bc3efd8e861b", "Remote PlayList Control")
        Products.Add("b5c85436-90e6-48b9-96ae-42dac99fa8b3", "Screen Capture")
        Products.Add("f9477857-6b48-4e18-94b3-4ee63f8ce8a2", "Media Format Tester")
        Products.Add("df001653-acf0-412d-8815-6dbc34cc9e50", "ATEM Control")

        ' Keep this id distinct from the product ids above, because a repeated key would make Add
        ' throw and stop the load part way through.
        Products.Add("ffffffff-ffff-ffff-ffff-ffffffffffff", "Common")
    End Sub

    Public Function Install_4ChCapture() As Boolean
        MsgBox("Not implemented yet.")
        Return False
    End Function

    ''' <summary>
    ''' Extracts an archive into its own folder and then deletes the archive. The archiver and the
    ''' source are both checked first; either failure shows a message and returns before anything is
    ''' extracted or deleted.
    ''' </summary>
    Public Sub UnZipFile(ByVal SourceZip As String)
        If Not My.Computer.FileSystem.FileExists(UnZip) Then
            MsgBox("7Zip not found.")
            Return
        End If


        ' The FileInfo serves both as the existence test and as the source of the folder that
        ' becomes the archiver's working directory.
        Dim fi As New FileInfo(SourceZip)
        If Not fi.Exists Then
            MsgBox("Can't found " + SourceZip)
            Return
        End If


        Dim myprocess As New System.Diagnostics.Process()
        myprocess.StartInfo.FileName = UnZip
        myprocess.StartInfo.WorkingDirectory = fi.DirectoryName
        ' x keeps the folder structure stored in the archive and, with no output switch, writes
        ' into the working directory set above; -aoa overwrites existing files without prompting.
        ' Example: C:\Temp\pkg.zip gives x "C:\Temp\pkg.zip" -aoa, run in C:\Temp.
        myprocess.StartInfo.Arguments = "x """ + SourceZip + """ -aoa"
        If Not myprocess.Start() Then
            MsgBox("Can't extract " + SourceZip)
        End If
        ' Blocks the caller until extraction finishes, so the archive is not deleted while it is
        ' still being read; the exit code is not examined before the delete below.
        myprocess.WaitForExit()

        Try
            ' Removing the archive is best effort: a locked or read-only file stays in place and
            ' no message is shown.
            My.Computer.FileSystem.DeleteFile(SourceZip)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False instead of throwing when the path is malformed or access fails, so callers can
    ''' test optional files without their own Try block.
    ''' </summary>
    Public Function IsFileExists(ByVal ffile As String) As Boolean
        Try
            Return My.Computer.FileSystem.FileExists(ffile)
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Registers each 32-bit SDK library from a fixed folder with a silent regsvr32 and collects
    ''' the same commands into a batch file that can be rerun by hand. Each regsvr32 is started and
    ''' left running, so registrations run at the same time, finish in no set order and report
    ''' nothing back.
    ''' </summary>
    Public Function RegisterMediaLooksDLL() As Boolean
        Dim DllregisterString As String = ""
        ' The trailing backslash is needed because file names are appended by plain string
        ' concatenation.
        Dim dllMedialooksDir As String = "c:\DalriVia\MformatsSDK\x86\"

        Dim dllPath As String = dllMedialooksDir + "MLProxy.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register MLProxy.dll to Windows Register
        ' DllregisterString gets one line for each command launched, so the batch file lists
        ' exactly the libraries started by this call.
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Runtime.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register MedialooksRuntimex86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.AJA.x86.dll"
        ' This library alone is tested with IsFileExists; when it is missing, it is neither
        ' started nor written to the batch file.
        If IsFileExists(dllPath) Then
            System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.AJA.x86.dll to Windows Register
            DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        End If
        '-----------------------------------------

        dllPath = dllMedialooksDir + "MFOverlayHTML\Medialooks.Plugin.HTML.x86.dll"
        ' The HTML plugin is looked for first in its subfolder and, if not found there, in the
        ' main folder; the fallback path is used whether or not that file exists.
        If Not My.Computer.FileSystem.FileExists(dllPath) Then
            dllPath = dllMedialooksDir + "Medialooks.Plugin.HTML.x86.dll"
        End If
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.HTML.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Inc_x86
        dllPath = dllMedialooksDir + "Medialooks.Device.NDI.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.NDI.x86.dll to Windows Register
        ' From here on, entries start regsvr32 without checking the file, so a missing library
        ' shows up only as a silent regsvr32 failure.
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.Core.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.Core.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.FFM.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.FFM.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.GPU.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.GPU.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.DS.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.DS.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.HTML.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.HTML.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.SCR.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.SCR.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.Windows.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.Windows.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Streaming_Pack_Licensed_x86    
        dllPath = dllMedialooksDir + "Medialooks.MFormats.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFormats.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.MFReader.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFReader.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.MFWriter.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFWriter.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Plugins_Pack_x86
        dllPath = dllMedialooksDir + "Medialooks.Plugin.CC.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CC.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.CG.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CG.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.CK.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CK.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.Colors.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.Colors.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.Delay.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.Delay.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.DTMF.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.DTMF.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.WebRTC.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.WebRTC.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Streaming_Pack_Licensed_x86   
        dllPath = dllMedialooksDir + "Medialooks.Codecs.SRT.x86.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.SRT.x86.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        Try
            'Write text to the file.
            My.Computer.FileSystem.WriteAllText("c:\DalriVia\MformatsSDK\RegisterDLL_32Bit.bat", DllregisterString, False, System.Text.Encoding.ASCII)
        Catch ex As Exception
        End Try
        ' Reached even when the batch file could not be written, because the write's exceptions
        ' are caught and ignored; append is False, so each call replaces the previous file.
        Return True
    End Function

    ''' <summary>
    ''' Runs the same sequence as the 32-bit routine against the x64 folder and x64 file names,
    ''' writing its commands to a separate 64-bit batch file so neither call overwrites the other's
    ''' file.
    ''' </summary>
    Public Function RegisterMediaLooksDLL_64bit() As Boolean
        Dim DllregisterString As String = ""

        ' The trailing backslash matters here too, because every library path below is built by
        ' concatenation.
        Dim dllMedialooksDir As String = "c:\DalriVia\MformatsSDK\x64\"

        Dim dllPath As String = dllMedialooksDir + "MLProxy.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register MLProxy.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32/s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Runtime.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register MedialooksRuntimex64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32/s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.AJA.x64.dll"
        ' The same optional-file check as in the 32-bit routine, so a missing AJA library is
        ' skipped in both the registration and the batch file.
        If IsFileExists(dllPath) Then
            System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.AJA.x64.dll to Windows Register
            DllregisterString = DllregisterString + "regsvr32/s " + dllPath + vbNewLine
        End If
        '-----------------------------------------

        dllPath = dllMedialooksDir + "MFOverlayHTML\Medialooks.Plugin.HTML.x64.dll"
        If Not My.Computer.FileSystem.FileExists(dllPath) Then
            dllPath = dllMedialooksDir + "Medialooks.Plugin.HTML.x64.dll"
        End If
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.HTML.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Inc_x64
        dllPath = dllMedialooksDir + "Medialooks.Device.NDI.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.NDI.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.Core.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.Core.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.FFM.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.FFM.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine

        dllPath = dllMedialooksDir + "Medialooks.Codecs.GPU.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.GPU.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.DS.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.DS.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.HTML.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.HTML.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.SCR.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.SCR.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Device.Windows.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Device.Windows.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Streaming_Pack_Licensed_x64
        dllPath = dllMedialooksDir + "Medialooks.MFormats.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFormats.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.MFReader.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFReader.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.MFWriter.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.MFWriter.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Plugins_Pack_x64
        dllPath = dllMedialooksDir + "Medialooks.Plugin.CC.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CC.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32/s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.CG.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CG.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.CK.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.CK.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.Colors.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.Colors.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.Delay.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.Delay.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.Plugin.DTMF.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Plugin.DTMF.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        dllPath = dllMedialooksDir + "Medialooks.WebRTC.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.WebRTC.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------
        '//Medialooks_Streaming_Pack_Licensed_x64
        dllPath = dllMedialooksDir + "Medialooks.Codecs.SRT.x64.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register Medialooks.Codecs.SRT.x64.dll to Windows Register
        DllregisterString = DllregisterString + "regsvr32 /s " + dllPath + vbNewLine
        '-----------------------------------------

        Try
            'Write text to the file.
            My.Computer.FileSystem.WriteAllText("c:\DalriVia\MformatsSDK\RegisterDLL_64Bit.bat", DllregisterString, False, System.Text.Encoding.ASCII)
        Catch ex As Exception
        End Try
        ' Returns True after starting every registration and trying the batch write, with the same
        ' no-wait, no-result behaviour as the 32-bit routine.
        Return True
    End Function

    ''' <summary>
    ''' Declared without an As clause, so the Boolean result comes back boxed as Object.
    ''' </summary>
    Public Function RegisterAtemDLL()
        If MsgBox("Do You have 'ATEM Software Control' installed?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then Return False

        ' Registers the switcher API library from a fixed install folder with a silent regsvr32
        ' that is not waited on, so True is returned before registration completes.
        Dim dllPath As String = "C:\DalriVia\AtemControler\BMDSwitcherAPI.dll"
        System.Diagnostics.Process.Start("regsvr32", "/s " + dllPath) '//Register BMDSwitcherAPI.dll to Windows Register
        Return True
    End Function

    ''' <summary>
    ''' Stores the executable path under HKCU\Software\BriraRio\&lt;soft&gt; as the "execute" value.
    ''' Nothing is written when the file does not exist, and any registry error is swallowed.
    ''' </summary>
    Public Sub AddMeToRegistry(ByVal soft As String, ByVal url As String)
        Try
            If Not My.Computer.FileSystem.FileExists(url) Then Return
            Dim reg As RegistryKey
            ' Opened for writing because subkeys may be created under it; OpenSubKey returns
            ' Nothing for a missing key, which is why each level below is tested and created on
            ' demand.
            Dim rSoftware As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software", True)
            Dim rVendor As RegistryKey = rSoftware.OpenSubKey("BriraRio", True)
            If rVendor Is Nothing Then
                rVendor = rSoftware.CreateSubKey("BriraRio")
            End If
            ' The same open-or-create step for the per-program key; calling again with the same
            ' soft overwrites the execute value instead of adding a second one.
            reg = rVendor.OpenSubKey(soft, True)
            If reg Is Nothing Then
                reg = rVendor.CreateSubKey(soft)
            End If
            reg.SetValue("execute", url)
            ' Keys are closed innermost first, once the value has been set.
            reg.Close()
            rVendor.Close()
            rSoftware.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Registers a program to start at user logon by writing a value named soft under the current
    ''' user's Run key, with optional command-line arguments after the quoted path. An existing
    ''' value with the same name is replaced; a missing file returns silently.
    ''' </summary>
    Public Sub AddToRegistry_Run(ByVal soft As String, ByVal url As String, Optional ByVal args As String = "")
        Try
            If Not My.Computer.FileSystem.FileExists(url) Then Return
            ' Arguments are trimmed and get one leading space only when present, so "  -min "
            ' becomes " -min" and empty args add nothing after the closing quote.
            If args <> "" Then args = " " + args.Trim
            Dim reg As RegistryKey
            reg = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            ' A missing Run key ends the call without creating it, unlike AddMeToRegistry, which
            ' creates its keys.
            If reg Is Nothing Then Return
            ' The path is wrapped in quotes so that a path with spaces starts as one program.
            ' Example: "C:\DalriVia\App\App.exe" -min.
            reg.SetValue(soft, """" + url + """" + args)
            reg.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates or overwrites a .lnk file through the late-bound shell automation object; any
    ''' failure, including a missing folder or a COM error, gives False instead of an exception.
    ''' </summary>
    Public Function CreateShortCut(ByVal TargetFile As String, ByVal ShortCutPath As String, ByVal ShortCutName As String) As Boolean
        Try
            Dim WshShell = CreateObject("WScript.Shell")
            ' Example: ShortCutPath C:\Users\Me\Desktop and ShortCutName Player give
            ' C:\Users\Me\Desktop\Player.lnk; the same name also becomes the description below.
            Dim lnk = WshShell.CreateShortcut(ShortCutPath & "\" & ShortCutName & ".lnk")
            lnk.TargetPath = TargetFile
            lnk.Description = ShortCutName
            ' The working folder is the target's folder with a trailing backslash, so
            ' C:\Apps\Player\Player.exe starts in C:\Apps\Player\.
            lnk.WorkingDirectory = New System.IO.FileInfo(TargetFile).DirectoryName + "\"
            ' 1 is the normal-window style for shell shortcuts.
            lnk.WindowStyle = 1
            ' Nothing exists on disk until Save runs; the property settings above only fill the
            ' in-memory shortcut object.
            lnk.Save()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Runs an installer file, waits for it to finish and then deletes it. False comes only from a
    ''' missing file or a failed start; once the installer has run, the result is True whatever its
    ''' exit code.
    ''' </summary>
    Public Function RunMSIInstaller(ByVal InstallerPath As String) As Boolean
        Dim fi As New FileInfo(InstallerPath)
        If Not fi.Exists Then
            MsgBox("Can't found " + InstallerPath)
            Return False
        End If
 
        Dim myprocess As New System.Diagnostics.Process()
        myprocess.StartInfo.FileName = InstallerPath
        ' The installer starts in its own folder, so relative paths it uses resolve next to the
        ' package.
        myprocess.StartInfo.WorkingDirectory = fi.DirectoryName
        ' Start returns False when no new process was started; that case shows a message and
        ' leaves the installer file in place.
        If Not myprocess.Start() Then
            MsgBox("Can't start " + InstallerPath)
            Return False
        End If
        ' Waiting here keeps the delete below from running while the installer is still in
        ' progress, and it blocks the caller for the whole install.
        myprocess.WaitForExit()

        Try
            ' Deletion is best effort, as in UnZipFile, so a failed delete still returns True.
            My.Computer.FileSystem.DeleteFile(InstallerPath)
        Catch ex As Exception

        End Try

        Return True
    End Function
End Module
