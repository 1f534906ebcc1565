Imports System.Reflection

Public Class MainTests
    ''' <summary>
    ''' Exposes the protected OnCreateMainForm, so the test gets the form that the application's own
    ''' startup creates instead of building Main directly.
    ''' </summary>
    Private Class StartedApplication
        Inherits SolraZo.My.MyApplication
        Public Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Public Sub ApplicationOpensMainWithEveryProductButtonImage()
        ' This is opened and closed once so that the command line, synchronization context and
        ' message-box answerer set up by OpenMain are in place.
        OpenMain().Close()
        Dim f = New StartedApplication().CreateMainForm()
        Assert.IsType(Of SolraZo.Main)(f)
        SolraZo.Products_Module.Products.Clear()
        f.Show()
        Assert.Equal("Video Ware Products Installer", f.Text)
        Dim buttons = f.Controls.OfType(Of Button).ToList
        Assert.Equal(18, buttons.Count)
        Assert.All(buttons, Sub(b) Assert.True(b.Visible AndAlso b.BackgroundImage IsNot Nothing, b.Name))
        f.Close()
    End Sub

    <Fact>
    Public Sub HoverShowsTheButtonTag()
        Dim f = OpenMain()
        ' OnMouseEnter is protected on Control, so hover is simulated by invoking it through
        ' reflection on each button.
        Dim enter = GetType(Control).GetMethod("OnMouseEnter", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each button In f.Controls.OfType(Of Button)
            enter.Invoke(button, {EventArgs.Empty})
            Assert.Equal(button.Tag, f.Label_Info.Text)
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub FourChannelCaptureNeedsArgumentsAndHasNoDemo()
        Dim f = OpenMain()
        Assert.False(f.btn_install_4ChCapture.Enabled)
        f.Close()
        ' OpenMain passes its arguments as the application's command line; with "capture" the
        ' button is enabled.
        f = OpenMain("capture")
        Assert.True(f.btn_install_4ChCapture.Enabled)
        f.btn_install_4ChCapture.PerformClick()
        Assert.Equal({"There is no Demo version for this Software."}, Messages)
        f.Close()
    End Sub
End Class
