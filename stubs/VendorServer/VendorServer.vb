' Stand-in for the vendor's app service and download servers: serves a catalog folder over HTTP on
' 127.0.0.1. GetApps.php?app=ID answers the manifest catalog/apps/ID.xml; any other path answers the
' file under the catalog folder; a missing one answers 404.
' Usage: VendorServer.exe PORT CATALOG_FOLDER
Imports System.IO
Imports System.Net

Public Module VendorServer
    Public Sub Main(args As String())
        Dim catalog = Path.GetFullPath(args(1))
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Dim name = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c)
            If name.EndsWith("GetApps.php") Then name = "apps/" & context.Request.QueryString("app") & ".xml"
            Dim file = Path.Combine(catalog, name)
            Using response = context.Response
                If IO.File.Exists(file) Then
                    Dim data = IO.File.ReadAllBytes(file)
                    response.ContentLength64 = data.Length
                    response.OutputStream.Write(data, 0, data.Length)
                Else
                    response.StatusCode = 404
                End If
            End Using
        Loop
    End Sub
End Module
