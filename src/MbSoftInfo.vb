''' <summary>
''' Downloads version data for one application by calling the configured version script with the
''' GUID as the app query parameter, decodes the reply as UTF-8 and parses it as XML.
''' CurrentApp_GUID is cleared at each call and set only after parsing succeeds; any failure returns
''' Nothing.
''' </summary>
Public Class MbSoftInfo

    Private VersionScript As String = My.Settings.VersionScript
    Public CurrentApp_GUID As String = ""

    Public Function GetAppData(AppGUID As String) As Xml.XmlDocument
        CurrentApp_GUID = ""
        Try
            Using webClient As New System.Net.WebClient
                Dim result As String
                Dim ResultBytes As Byte()

                ResultBytes = webClient.DownloadData(VersionScript & "?app=" & AppGUID)
                result = New IO.StreamReader(New IO.MemoryStream(ResultBytes), System.Text.Encoding.UTF8).ReadToEnd()
                Dim doc As New Xml.XmlDocument
                doc.LoadXml(result)

                CurrentApp_GUID = AppGUID
                Return doc
            End Using
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
End Class
