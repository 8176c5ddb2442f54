''' <summary>
''' Checks what the form loads from the copied config.xml before any login: the version suffix in
''' the title, the default address and account, the ten API explorer paths and the LTE band list.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LoadsSettingsApisAndBandsFromConfig()
        Using s As New Session()
            Dim form = s.Form
            Assert.EndsWith(" v" & GetType(E5186Toolbox.Form1).Assembly.GetName().Version.ToString(), form.Text)
            Assert.Equal("127.0.0.1:8186", form.ipaddressbox.Text)
            Assert.Equal("admin", form.usernamebox.Text)
            Assert.Equal("admin", form.passwordbox.Text)
            Assert.Equal(10, form.ComboBox3.Items.Count)
            Assert.Contains("/api/net/net-mode", form.ComboBox3.Items.Cast(Of String)())
            Assert.Equal({"B1+B3+B7+B8+B20", "B1 (2100 MHz)", "B3 (1800 MHz)", "B7 (2600 MHz)", "B8 (900 MHz)", "B20 (800 MHz)"}, form.ComboBox2.Items.Cast(Of String)())
        End Using
    End Sub
End Class
