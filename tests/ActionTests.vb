Public Class ActionTests
    <Fact>
    Public Sub RebootRestartsTheRouterAndOffersLogin()
        Using s As New Session()
            s.Router.ConnectedSince = Date.Now.AddHours(-1)
            s.Login()
            s.Form.TabControl1.SelectedTab = s.Form.TabPage2
            s.Form.Button7.PerformClick()
            Assert.False(s.Router.LoggedIn)
            Assert.True(Date.Now - s.Router.ConnectedSince < TimeSpan.FromMinutes(1))
            Assert.Equal("DISCONNECTED!", s.Form.Label4.Text)
            Assert.True(s.Form.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub BridgeModeButtonSwitchesItOn()
        Using s As New Session()
            s.Login()
            s.Form.TabControl1.SelectedTab = s.Form.TabPage2
            s.Form.Button8.PerformClick()
            Assert.Equal("1", s.Router.Settings("/api/security/bridgemode").Element("bridgemode").Value)
        End Using
    End Sub

    <Fact>
    Public Sub ApiExplorerGetsAndPostsAfterConfirmation()
        Using s As New Session()
            s.Login()
            Dim f = s.Form
            f.TabControl1.SelectedTab = f.TabPage4
            f.ComboBox3.SelectedItem = "/api/device/information"
            Assert.Equal("Device name, software version, IMEI.", f.RichTextBox4.Text)
            Assert.False(f.Button10.Enabled)
            f.ComboBox3.SelectedItem = "/api/security/upnp"
            Assert.True(f.Button10.Enabled)
            f.Button9.PerformClick()
            Assert.Contains("<UpnpStatus>1</UpnpStatus>", f.RichTextBox2.Text)
            Assert.StartsWith("<request>", f.RichTextBox3.Text)

            ' This flips UpnpStatus from 1 to 0 in the request template that Button9 filled in.
            ' Answering "No" must leave the router at 1, and only "Yes" writes it.
            f.RichTextBox3.Text = f.RichTextBox3.Text.Replace(">1<", ">0<")
            Assert.Equal("Write to API", s.ClickAnswering(f.Button10, "No"))
            Assert.Equal("1", s.Router.Settings("/api/security/upnp").Element("UpnpStatus").Value)
            s.ClickAnswering(f.Button10, "Yes")
            Assert.Equal("0", s.Router.Settings("/api/security/upnp").Element("UpnpStatus").Value)

            f.RichTextBox3.Text = "not xml"
            Assert.Equal("Error", s.ClickAnswering(f.Button10, "OK"))
            f.RichTextBox3.Text = ""
            Assert.Equal("Error", s.ClickAnswering(f.Button10, "OK"))
            Assert.Equal(1, s.Router.Posts)

            f.ComboBox3.Text = "/html/missing.html"
            f.Button9.PerformClick()
            Assert.Equal("404 Not Found", f.RichTextBox2.Text)
            Assert.Equal("404 Not Found", f.RichTextBox3.Text)
        End Using
    End Sub
End Class
