Public Class SettingsTests
    Private Shared Function Value(s As Session, api As String, field As String) As String
        Return s.Router.Settings(api).Element(field).Value
    End Function

    <Fact>
    Public Sub ReadShowsTheRoutersSettings()
        Using s As New Session()
            ' These values are set before Login so that the form's first read sees them. The
            ' expected controls pair NetworkMode 0302 with "LTE preferred" and LTEBand 40 with B7.
            s.Router.Settings("/api/net/net-mode").SetElementValue("NetworkMode", "0302")
            s.Router.Settings("/api/net/net-mode").SetElementValue("LTEBand", "40")
            s.Router.Settings("/api/security/upnp").SetElementValue("UpnpStatus", "0")
            s.Router.Settings("/api/sdcard/sdcardsamba").SetElementValue("enabled", "0")
            s.Router.Settings("/api/sdcard/dlna-setting").SetElementValue("enabled", "1")
            s.Router.Settings("/api/sdcard/share-account").SetElementValue("username", "bob")
            s.Router.Settings("/api/security/bridgemode").SetElementValue("bridgemode", "1")
            s.Login()
            Dim f = s.Form
            Assert.Equal("LTE preferred", f.ComboBox1.SelectedItem)
            Assert.Equal("B7 (2600 MHz)", f.ComboBox2.SelectedItem)
            ' Read against the planted values, these checkboxes are UPnP (off), Samba (off), DLNA
            ' (on) and bridge mode (on).
            Assert.Equal({False, False, True, True}, {f.CheckBox1.Checked, f.CheckBox4.Checked, f.CheckBox5.Checked, f.CheckBox6.Checked})
            Assert.Equal("bob", f.TextBox27.Text)
            Assert.Equal("guest", f.TextBox28.Text)
            Assert.True(f.CheckBox5.Enabled And f.TextBox27.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyPostsOnlyChangedSettings()
        Using s As New Session()
            s.Login()
            Dim f = s.Form
            f.TabControl1.SelectedTab = f.TabPage2
            ' Before any edit, the form's values equal the router's, so applying must post
            ' nothing.
            f.Button5.PerformClick()
            Assert.Equal(0, s.Router.Posts)

            f.ComboBox1.SelectedItem = "3G only"
            ' The expected LTEBand values, 4 here and 40 for B7 above, both fit band n as bit n−1
            ' of a hex mask.
            f.ComboBox2.SelectedItem = "B3 (1800 MHz)"
            f.CheckBox1.Checked = False
            f.CheckBox4.Checked = False
            f.CheckBox5.Checked = True
            f.TextBox27.Text = "alice"
            f.TextBox28.Text = "secret"
            f.Button5.PerformClick()
            Assert.Equal({"02", "4"}, {Value(s, "/api/net/net-mode", "NetworkMode"), Value(s, "/api/net/net-mode", "LTEBand")})
            Assert.Equal("0", Value(s, "/api/security/upnp", "UpnpStatus"))
            Assert.Equal("0", Value(s, "/api/sdcard/sdcardsamba", "enabled"))
            Assert.Equal("1", Value(s, "/api/sdcard/dlna-setting", "enabled"))
            Assert.Equal({"alice", "secret"}, {Value(s, "/api/sdcard/share-account", "username"), Value(s, "/api/sdcard/share-account", "password")})
            f.updatestats()
            Assert.Equal("3G", f.TextBox5.Text)
        End Using
    End Sub
End Class
