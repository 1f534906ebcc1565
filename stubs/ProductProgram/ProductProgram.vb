' Stand-in for the vendor's product programs: the catalog holds this one program under each product
' program's name. Started, it notes beside itself, in started.log, which program started and with what
' arguments.
Module ProductProgram
    Sub Main(args As String())
        Dim self = Reflection.Assembly.GetEntryAssembly().Location
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetDirectoryName(self), "started.log"),
                              IO.Path.GetFileName(self) & " " & String.Join(" ", args) & vbLf)
    End Sub
End Module
