Public Class MbSoftInfo

    Private VersionScript As String = My.Settings.VersionScript
    Public CurrentApp_GUID As String = ""

    Public Function GetAppData(AppGUID As String) As Xml.XmlDocument
        ' Cleared first, so it holds a GUID only after a successful fetch. Any failure, including
        ' invalid XML, returns Nothing.
        CurrentApp_GUID = ""
        Try
            Dim webClient As New System.Net.WebClient
            Dim result As String
            Dim AddressBytes As Byte()
            Dim values = New Specialized.NameValueCollection()

            AddressBytes = webClient.DownloadData(VersionScript & "?app=" & AppGUID)
            result = System.Text.Encoding.ASCII.GetString(AddressBytes)
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(result)

            CurrentApp_GUID = AppGUID
            Return doc
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
End Class
