Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms inside a test: opens Main as the program does, pumps its messages and
''' answers the message boxes that it opens, recording their texts.
''' </summary>
Module Ui
    Public Answer As DialogResult = DialogResult.OK
    Public Messages As New List(Of String)
    Private WithEvents Answerer As Windows.Forms.Timer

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

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        For Each f As Form In Application.OpenForms
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
                Exit For
            End If
        Next
    End Sub

    Public Sub WaitFor(done As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim limit = Date.Now.AddSeconds(seconds)
        Do Until done()
            If Date.Now > limit Then Throw New TimeoutException
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub
End Module
