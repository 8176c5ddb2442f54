Imports System.IO
Imports System.Net
Imports System.Net.Sockets

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One form, loaded from a copy of the shipped config.xml, against a router stand-in on a free loopback port.
Public Class Session
    Implements IDisposable

    Public ReadOnly Router As RouterStub.Router
    Public ReadOnly Form As E5186Toolbox.Form1
    Private ReadOnly address As String

    Public Sub New()
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        address = "127.0.0.1:" & CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Router = New RouterStub.Router("http://" & address & "/")
        Router.Start()
        ' Each session gets a fresh temp directory with its own config.xml copy, so nothing the
        ' form writes there reaches another test. The current directory is process-wide, which is
        ' why the assembly attribute turns off parallel tests.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config.xml"), "config.xml")
        Form = New E5186Toolbox.Form1()
        Form.Show()
    End Sub

    Public Sub Login(Optional password As String = "admin")
        Form.ipaddressbox.Text = address
        Form.passwordbox.Text = password
        Form.Button1.PerformClick()
    End Sub

    ' Clicks the button, answers the dialog it opens with the given button and returns the dialog's title.
    Public Function ClickAnswering(button As Button, answer As String) As String
        Dim seen As String = Nothing
        ' A WinForms timer ticks on the UI thread, so it still fires inside the modal dialog's
        ' message loop while PerformClick has not yet returned.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Any open form other than the main one counts as the dialog.
                                   ' Until one appears, the tick returns and tries again 100 ms
                                   ' later.
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Form)
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   seen = dialog.Text
                                   ' The & access-key markers are stripped before captions are
                                   ' compared, and First throws if no button matches. If no dialog
                                   ' ever opens, the function returns Nothing.
                                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
                               End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        Return seen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Router.Stop()
    End Sub
End Class
