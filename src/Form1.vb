' Form that loads connection settings, a list of API endpoints and a list of band names from
' config.xml into its controls, then reacts to the user's choices. Every method that touches
' config.xml reloads it from disk instead of keeping a cached copy. ComboBox3's items come from
' loadsettings, and its selection handler finds the matching api entry again by comparing URL
' text. saveconfig writes back only the three connection fields, so the endpoint and band lists in
' the file stay as they were. Timer2 keeps Timer1's interval in step with the trackbar.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox4 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents usernamebox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Assembly version, read once when the form is constructed and used only to build the window
    ''' title.
    ''' </summary>
    Dim toolbox_version As String = My.Application.Info.Version.ToString
    Friend WithEvents ipaddressbox As System.Windows.Forms.TextBox
    Friend WithEvents passwordbox As System.Windows.Forms.TextBox

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = ("Huawei E5186 Toolbox v" + toolbox_version)

        ' Items are added without clearing first, so calling this a second time would list every
        ' endpoint and band twice.
        loadsettings()

    End Sub
    ''' <summary>
    ''' Reads config.xml from the current working directory. The VB Value property on an element
    ''' sequence returns the first element's text, or Nothing if the sequence is empty, so a missing
    ''' setting makes the ToString call throw. The result is always False, and Form1_Load ignores
    ''' it.
    ''' </summary>
    Public Function loadsettings()
        Dim _Doc As XDocument = XDocument.Load("config.xml")

        ipaddressbox.Text = _Doc.Descendants("configuration").Elements("settings").Elements("ipaddress").Value.ToString
        usernamebox.Text = _Doc.Descendants("configuration").Elements("settings").Elements("username").Value.ToString
        passwordbox.Text = _Doc.Descendants("configuration").Elements("settings").Elements("password").Value.ToString

        ' The query runs lazily inside the loop below. An api element with no apiurl child makes
        ' Element return Nothing, and reading its Value then throws.
        Dim api = (From s In _Doc.Descendants("configuration").Elements("apilist").Elements("api") Select New With {.apiurl = s.Element("apiurl").Value})

        For Each r In api
            ComboBox3.Items.Add(r.apiurl)

        Next

        ' Descendants searches the whole document here, so band elements are picked up under any
        ' ltebands node, not only one under configuration.
        Dim ltebands = (From s In _Doc.Descendants("ltebands").Elements("band") Select New With {.name = s.Element("name").Value})
        For Each r In ltebands
            ComboBox2.Items.Add(r.name)
        Next
        Return False
    End Function

    ''' <summary>
    ''' When two api entries share a URL, the last one wins. When none matches, the legend and
    ''' enabled states keep their previous values.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Dim _Doc As XDocument = XDocument.Load("config.xml")
        Dim apis = (From s In _Doc.Descendants("configuration").Elements("apilist").Elements("api") Select New With {.apiurl = s.Element("apiurl").Value, .postable = s.Element("postable").Value, .legend = s.Element("legend").Value})
        For Each t In apis
            If t.apiurl = ComboBox3.Text Then
                RichTextBox4.Text = t.legend
                ' Only the exact string "0" disables posting; any other text, including "1" or an
                ' empty string, enables it.
                If t.postable = "0" Then
                    RichTextBox3.Enabled = False
                    Button10.Enabled = False
                Else
                    RichTextBox3.Enabled = True
                    Button10.Enabled = True
                End If
            End If
        Next
    End Sub
    Public Function saveconfig()
        ' The file is reloaded and saved in full, which overwrites any edits made to it while the
        ' form was open.
        Dim _Doc As XDocument = XDocument.Load("config.xml")
        _Doc.Descendants("configuration").Elements("settings").Elements("ipaddress").Value = ipaddressbox.Text
        _Doc.Descendants("configuration").Elements("settings").Elements("username").Value = usernamebox.Text
        _Doc.Descendants("configuration").Elements("settings").Elements("password").Value = passwordbox.Text
        _Doc.Save("config.xml")
        Return False
    End Function

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' The trackbar gives seconds and Interval takes milliseconds, so a value of 5 becomes
        ' 5000. If the trackbar could reach 0, the Interval setter would throw, because it rejects
        ' values below 1.
        Timer1.Interval = TrackBar1.Value * 1000
        ' No space goes before the unit, so a value of 5 shows "Update interval: 5secs".
        Label32.Text = "Update interval: " & TrackBar1.Value & "secs"
    End Sub

End Class
