Public Class StatusTests
    <Fact>
    Public Sub LoginWithTheBoxesAccountShowsDeviceInfo()
        Using s As New Session()
            s.Router.Username = "operator"
            s.Form.usernamebox.Text = "operator"
            s.Login()
            Assert.Equal("Connected!", s.Form.Label4.Text)
            Assert.Equal("LTE router stand-in", s.Form.TextBox1.Text)
            Assert.Equal("1.0.0-stub", s.Form.TextBox2.Text)
            Assert.Equal("356000000000001", s.Form.TextBox3.Text)
            Assert.False(s.Form.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordShowsTheRoutersError()
        Using s As New Session()
            s.Login("wrong")
            Assert.Equal("ERROR: LOGIN USERNAME PWD WRONG", s.Form.Label4.Text)
            Assert.False(s.Router.LoggedIn)
            Assert.True(s.Form.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PollsFoldSamplesIntoMinMaxAverage()
        Using s As New Session()
            s.Router.ConnectedSince = Date.Now.AddHours(-1)
            s.Login()
            s.Form.updatestats()
            Dim f = s.Form
            Assert.Equal("Stub Mobile", f.TextBox4.Text)
            Assert.Equal("262 - 01", f.TextBox10.Text)
            Assert.Equal("4G LTE", f.TextBox5.Text)
            ' CurrentConnectTime is about 3600 s here, and the pattern allows up to nine seconds
            ' of test run time.
            Assert.Matches("^01:00:0\d$", f.TextBox6.Text)
            Assert.Equal("RSRP (dBm)", f.Label21.Text)
            ' These values match two signal reads, n = 0 then n = 1: RSRP −90 then −88, and RSSI
            ' −65 then −66. Each row reads current, minimum, maximum, average, e.g. −66, −66, −65,
            ' −65.5.
            Assert.Equal({"-88", "-90", "-88", "-89"}, {f.TextBox11.Text, f.TextBox18.Text, f.TextBox22.Text, f.TextBox26.Text})
            Assert.Equal({"-66", "-66", "-65", "-65.5"}, {f.TextBox12.Text, f.TextBox17.Text, f.TextBox21.Text, f.TextBox25.Text})
            Assert.False(f.Label5.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TrackBarSetsThePollingInterval()
        Using s As New Session()
            s.Form.TrackBar1.Value = 12
            Dim until = Date.Now.AddSeconds(5)
            While s.Form.Timer1.Interval <> 12000 AndAlso Date.Now < until
                Application.DoEvents()
            End While
            Assert.Equal(12000, s.Form.Timer1.Interval)
            Assert.Equal("Update interval: 12secs", s.Form.Label32.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CheckResultMapsRouterCodes()
        Using s As New Session()
            Dim f = s.Form
            Assert.Equal("OK", f.check_result("<response>OK</response>"))
            Assert.False(f.Button1.Enabled)
            Assert.Equal("ERROR: SYSTEM NO RIGHTS", f.check_result("<error><code>100003</code><message></message></error>"))
            Assert.Equal("ERROR: WRONG TOKEN", f.check_result("<error><code>125001</code><message></message></error>"))
            Assert.Equal("ERROR: LOGIN PASSWORD WRONG", f.check_result("<error><code>108002</code><message></message></error>"))
            Assert.True(f.Button1.Enabled)
            Assert.Equal("ERROR: UNKNOWN ERROR", f.check_result("<error><code>999999</code><message></message></error>"))
        End Using
    End Sub

    <Fact>
    Public Sub SecondsToDateTimeSerialFormats()
        Using s As New Session()
            Assert.Equal("00:00:59", s.Form.SecondsToDateTimeSerial(59))
            ' 3725 s is 1 h 2 min 5 s. 90061 s is 86400 + 3600 + 60 + 1, so one whole day is shown
            ' before the hh:mm:ss part.
            Assert.Equal("01:02:05", s.Form.SecondsToDateTimeSerial(3725))
            Assert.Equal("1 day(s), 01:01:01", s.Form.SecondsToDateTimeSerial(90061))
        End Using
    End Sub
End Class
