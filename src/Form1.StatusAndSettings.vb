' Reads the device's settings and live status from XML endpoints, shows them in the form's
' controls, and posts back only the settings the user changed. Each reader sets the shared
' getwhere path, calls getdata, parses the reply and fills controls, and the settings readers also
' keep the raw reply in one of the state fields. The matching setter renames that cached reply's
' response root to request, compares it with the controls, and posts through postwhere and
' make_request only when a value differs, so each setter needs its reader to have run first.
' retattributes and setattributes run these in pairs. The status, connection and signal readers
' feed running minimum, maximum and average signal figures counted by signalcount.
Imports System.Xml
Imports System.Net.NetworkInformation
Imports System.Linq

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raw XML replies from the last UPnP, SD-card Samba, DLNA, share-account and network-mode
    ''' reads. Each setter rewrites its own one into a request and edits it, so the reader must fill
    ''' it before the setter runs.
    ''' </summary>
    Dim upnp_state As String
    Dim usbsamba_state As String
    Dim dlna_state As String
    Dim sambausers_state As String
    Dim lteband_state As String
    ''' <summary>
    ''' Number of signal samples folded into the running averages. get_signal_info treats zero as
    ''' the cue to seed every min, max and average box from the current reading, and
    ''' get_connection_info resets it on a young connection.
    ''' </summary>
    Dim signalcount As Integer

    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' Reads the current network mode and LTE band, caches the reply for set_network, and selects
    ''' the matching entries in ComboBox1 and ComboBox2. Codes with no match leave the earlier
    ''' selection as it was. It always returns False, as do the other readers and setters here.
    ''' </summary>
    Public Function get_network_info()
        ' getdata takes no argument, so the path is handed over through getwhere, which has to be
        ' set before the call.
        getwhere = "/api/net/net-mode"

        Dim data As String = getdata()
        ' Cached before parsing so that set_network edits exactly what was returned, including
        ' elements not read here.
        lteband_state = data
        Dim xDoc As XDocument = XDocument.Parse(data)
        Dim lteband As String
        Dim netmode As String


        lteband = xDoc.Descendants("response").Elements("LTEBand").Value
        netmode = xDoc.Descendants("response").Elements("NetworkMode").Value

        ' Bands come from config.xml in the working directory, each band pairing a display name
        ' with an LTEBand code. The file is reloaded on every call, so edits to it take effect
        ' without a restart.
        Dim selectedSearch = From bands In XDocument.Load("config.xml").
                                 Descendants("configuration").
                                 Elements("settings").
                                 Elements("ltebands").
                                 Elements("band")
                             Select New With
                               {
                                 .name = bands.Element("name").Value,
                                 .lteband = bands.Element("lteband").Value
                               }

        For Each Query In selectedSearch
            Try
                ' Codes are compared as exact strings, so a code written with different case or
                ' padding in config.xml selects nothing; if several entries share a code, the last
                ' one wins.
                If Query.lteband = lteband Then
                    ComboBox2.SelectedItem = Query.name
                    TextBox8.Text = Query.name
                End If
            Catch
            End Try
        Next
        ComboBox1.Enabled = True
        ComboBox2.Enabled = True


        ' Each router code maps to a combo text, with 0302 made of the LTE code 03 followed by the
        ' 3G code 02. An unknown code such as 04 leaves ComboBox1 unchanged.
        Select Case netmode
            Case "00"
                ComboBox1.SelectedItem = "Auto"
            Case "01"
                ComboBox1.SelectedItem = "2G only"
            Case "02"
                ComboBox1.SelectedItem = "3G only"
            Case "0201"
                ComboBox1.SelectedItem = "3G preferred"
            Case "03"
                ComboBox1.SelectedItem = "LTE only"
            Case "0302"
                ComboBox1.SelectedItem = "LTE preferred"


        End Select

        Return False
    End Function

    ''' <summary>
    ''' Builds a network-mode request from the reply cached by get_network_info and posts it only
    ''' when the chosen mode or band differs from what was last reported. After posting it reads the
    ''' settings back, and it re-enables Timer1 whether or not anything was sent.
    ''' </summary>
    Public Function set_network()
        ' Renaming the root turns the cached reply into the body that is posted and keeps every
        ' other element. The swap is a plain text replace, so it only matches a root tag without
        ' attributes.
        lteband_state = Replace(lteband_state, "<response>", "<request>")
        lteband_state = Replace(lteband_state, "</response>", "</request>")
        Dim xDoc As XDocument = XDocument.Parse(lteband_state)

        ' These defaults are posted when a combo selection matches nothing. When config.xml cannot
        ' be read, the outer Catch keeps the band the router is set to.
        Dim netmode As String = "00"
        Dim lteband As String = "800C5"

        Try
            ' An item not listed here, or no selection at all, keeps netmode at its 00 default.
            Select Case ComboBox1.SelectedItem
                Case "Auto"
                    netmode = "00"
                Case "2G only"
                    netmode = "01"
                Case "3G only"
                    netmode = "02"
                Case "3G preferred"
                    netmode = "0201"
                Case "LTE only"
                    netmode = "03"
                Case "LTE preferred"
                    netmode = "0302"
            End Select

            Dim selectedSearch = From bands In XDocument.Load("config.xml").
                                     Descendants("configuration").
                                     Elements("settings").
                                     Elements("ltebands").
                                     Elements("band")
                                 Select New With
                                   {
                                     .name = bands.Element("name").Value,
                                     .lteband = bands.Element("lteband").Value
                                   }

            For Each Query In selectedSearch
                Try
                    ' Matching by display name is the reverse of the lookup in get_network_info.
                    If Query.name = ComboBox2.SelectedItem Then
                        lteband = Query.lteband
                    End If
                Catch
                End Try
            Next


        Catch
            lteband = xDoc.Descendants("request").Elements("LTEBand").Value
        End Try

        ' The comparison is against the values last reported, so reselecting the current settings
        ' sends nothing. Example: the mode is 03 and the user picks LTE preferred, so 0302 differs
        ' and a post follows.
        If xDoc.Descendants("request").Elements("NetworkMode").Value <> netmode Or xDoc.Descendants("request").Elements("LTEBand").Value <> lteband Then

            ' Stopping the timer keeps the periodic refresh from running during the post and the
            ' read-back.
            Timer1.Enabled = False

            xDoc.Descendants("request").Elements("NetworkMode").Value = netmode
            xDoc.Descendants("request").Elements("LTEBand").Value = lteband
            Label33.Visible = True

            Label33.Text = "Setting network... " + ComboBox2.SelectedItem
            ' The request is prepended to the log box, so the newest entry is on top.
            RichTextBox1.Text = xDoc.ToString + RichTextBox1.Text

            postwhere = "/api/net/net-mode"


            make_request(xDoc.ToString)

            ' Reading back refreshes lteband_state, so a later call compares against the new
            ' values rather than the old ones.
            get_network_info()
        End If
        Timer1.Enabled = True

        Return False
    End Function

    ''' <summary>
    ''' Shows the operator name, the MCC and MNC, and the radio access type from the current-plmn
    ''' reply. get_signal_info chooses its layout from the TextBox5 text set here, so this method
    ''' should run first.
    ''' </summary>
    Public Function get_status_info()
        getwhere = "/api/net/current-plmn"
        Dim data As String = getdata()

        Dim xDoc As XDocument = XDocument.Parse(data)

        Dim selectedSearch = From x In xDoc.Descendants("response")
                             Select New With
                               {
                                 .name = x.Element("FullName").Value,
                                 .mccmnc = x.Element("Numeric").Value,
                                 .rat = x.Element("Rat").Value
                                 }

        For Each t In selectedSearch
            TextBox4.Text = t.name
            ' Splits Numeric into the country and network codes, so 26201 becomes 262 - 01. Only
            ' the two characters after the first three are shown, and a value shorter than five
            ' characters throws.
            TextBox10.Text = t.mccmnc.Substring(0, 3) + " - " + t.mccmnc.Substring(3, 2)
            LinkLabel3.Enabled = True

            ' Rat must be an integer string or CInt throws. For example, 2 gives 3G, 7 gives 4G
            ' LTE, and anything above 10 shows Unknown.
            Select Case CInt(t.rat)
                Case 0 To 1
                    TextBox5.Text = "2G"
                Case 2 To 6
                    TextBox5.Text = "3G"
                Case 7 To 10
                    TextBox5.Text = "4G LTE"
                Case Else
                    TextBox5.Text = "Unknown"
            End Select
        Next

        Return False
    End Function


    ''' <summary>
    ''' Shows the current connection time and resets the signal statistics on a fresh connection.
    ''' </summary>
    Public Function get_connection_info()
        getwhere = "/api/monitoring/traffic-statistics"
        Dim data As String = getdata()

        Dim xDoc As XDocument = XDocument.Parse(data)

        Dim selectedSearch = From x In xDoc.Descendants("response")
                             Select New With
                               {
                               .conntime = x.Element("CurrentConnectTime").Value,
                               .totalconntime = x.Element("TotalConnectTime").Value}
        For Each t In selectedSearch
            ' A connection younger than 20 seconds counts as new, so the next get_signal_info
            ' reseeds min, max and average from its first reading. Val returns 0 for empty or
            ' non-numeric text, which also resets the statistics.
            If Val(t.conntime) < 20 Then
                signalcount = 0
            End If
            TextBox6.Text = SecondsToDateTimeSerial(t.conntime)
        Next

        Return False
    End Function

    ''' <summary>
    ''' Fills the current-value boxes TextBox11 to TextBox14, whose meaning follows TextBox5: RSSI,
    ''' RSCP, ECIO and SINR for 3G, or RSRP, RSSI, RSRQ and SINR for LTE. Any other TextBox5 text
    ''' leaves the boxes and labels from the last reading. The method then folds those values into
    ''' per-quantity minimum, maximum and average boxes.
    ''' </summary>
    Public Function get_signal_info()
        getwhere = "/api/device/signal"
        Dim data As String = getdata()

        Dim xDoc As XDocument = XDocument.Parse(data)

        Select Case TextBox5.Text

            Case "3G"
                Label21.Text = "RSSI (dBm)"
                Label22.Text = "RSCP (dBm)"
                Label23.Text = "ECIO (dBm)"
                Label24.Text = "SINR (dB)"

                Dim selectedSearch = From x In xDoc.Descendants("response")
                                     Select New With
                               {
                               .cell_id = x.Element("cell_id").Value,
                               .rssi = x.Element("rssi").Value,
                               .rscp = x.Element("rscp").Value,
                               .ecio = x.Element("ecio").Value,
                               .sinr = x.Element("sinr").Value}
                For Each t In selectedSearch
                    TextBox9.Text = t.cell_id
                    ' The unit suffix is stripped and Val keeps the leading number, so -75dBm
                    ' becomes -75 and an empty field becomes 0.
                    TextBox11.Text = Val(Replace(t.rssi, "dBm", ""))
                    TextBox12.Text = Val(Replace(t.rscp, "dBm", ""))
                    TextBox13.Text = Val(Replace(t.ecio, "dBm", ""))
                    TextBox14.Text = Val(Replace(t.sinr, "dB", ""))

                Next

            Case "4G LTE"
                Label21.Text = "RSRP (dBm)"
                Label22.Text = "RSSI (dBm)"
                Label23.Text = "RSRQ (dB)"
                Label24.Text = "SINR (dB)"

                Dim selectedSearch = From x In xDoc.Descendants("response")
                                     Select New With
                                           {
                                            .cell_id = x.Element("cell_id").Value,
                                            .rsrp = x.Element("rsrp").Value,
                                            .rssi = x.Element("rssi").Value,
                                            .rsrq = x.Element("rsrq").Value,
                                            .sinr = x.Element("sinr").Value
                                          }
                For Each t In selectedSearch
                    ' cell_id is shown both as given and in hex, so 12345 appears as 3039.
                    TextBox7.Text = Hex(Val(t.cell_id))
                    TextBox9.Text = t.cell_id
                    ' Unlike the 3G branch, these keep the stripped text without Val, so a
                    ' non-numeric field stays text and fails the IsNumeric checks below.
                    TextBox11.Text = Replace(t.rsrp, "dBm", "")
                    TextBox12.Text = Replace(t.rssi, "dBm", "")
                    TextBox13.Text = Replace(t.rsrq, "dB", "")
                    TextBox14.Text = Replace(t.sinr, "dB", "")
                Next
        End Select

        ' On the first sample, or after a reset, every minimum, maximum and average box starts at
        ' the current reading.
        If signalcount = 0 Then
            TextBox18.Text = TextBox11.Text
            TextBox22.Text = TextBox11.Text
            TextBox26.Text = TextBox11.Text
            TextBox17.Text = TextBox12.Text
            TextBox21.Text = TextBox12.Text
            TextBox25.Text = TextBox12.Text
            TextBox16.Text = TextBox13.Text
            TextBox20.Text = TextBox13.Text
            TextBox24.Text = TextBox13.Text
            TextBox15.Text = TextBox14.Text
            TextBox19.Text = TextBox14.Text
            TextBox23.Text = TextBox14.Text
        End If


        ' For each quantity, one box keeps the lowest value seen and one the highest. TextBox18,
        ' 17, 16 and 15 hold the minima and TextBox22, 21, 20 and 19 the maxima of TextBox11 to
        ' 14. Val makes the comparison numeric, so -70 counts as higher than -80.
        If IsNumeric(TextBox22.Text) And (Val(TextBox22.Text) < Val(TextBox11.Text)) Then
            TextBox22.Text = TextBox11.Text
        End If
        If IsNumeric(TextBox18.Text) And (Val(TextBox18.Text) > Val(TextBox11.Text)) Then
            TextBox18.Text = TextBox11.Text
        End If


        If IsNumeric(TextBox17.Text) And (Val(TextBox17.Text) > Val(TextBox12.Text)) Then
            TextBox17.Text = TextBox12.Text
        End If
        If IsNumeric(TextBox21.Text) And (Val(TextBox21.Text) < Val(TextBox12.Text)) Then
            TextBox21.Text = TextBox12.Text
        End If


        If IsNumeric(TextBox16.Text) And (Val(TextBox16.Text) > Val(TextBox13.Text)) Then
            TextBox16.Text = TextBox13.Text
        End If
        If IsNumeric(TextBox20.Text) And (Val(TextBox20.Text) < Val(TextBox13.Text)) Then
            TextBox20.Text = TextBox13.Text
        End If


        If IsNumeric(TextBox15.Text) And (Val(TextBox15.Text) > Val(TextBox14.Text)) Then
            TextBox15.Text = TextBox14.Text
        End If
        If IsNumeric(TextBox19.Text) And (Val(TextBox19.Text) < Val(TextBox14.Text)) Then
            TextBox19.Text = TextBox14.Text
        End If


        ' Keeps a running mean over signalcount earlier samples plus this one, rounded to one
        ' decimal. Example: an average of -80 over 3 samples and a new -84 gives (-240 - 84) / 4 =
        ' -81. The rounded value is fed back in on the next call.
        If signalcount > 0 Then
            If IsNumeric(TextBox26.Text) And IsNumeric(TextBox11.Text) Then
                TextBox26.Text = Math.Round(((Val(TextBox26.Text) * signalcount) + Val(TextBox11.Text)) / (signalcount + 1), 1)
            End If
            If IsNumeric(TextBox25.Text) And IsNumeric(TextBox12.Text) Then
                TextBox25.Text = Math.Round(((Val(TextBox25.Text) * signalcount) + Val(TextBox12.Text)) / (signalcount + 1), 1)
            End If
            If IsNumeric(TextBox24.Text) And IsNumeric(TextBox13.Text) Then
                TextBox24.Text = Math.Round(((Val(TextBox24.Text) * signalcount) + Val(TextBox13.Text)) / (signalcount + 1), 1)
            End If
            If IsNumeric(TextBox23.Text) And IsNumeric(TextBox14.Text) Then
                TextBox23.Text = Math.Round(((Val(TextBox23.Text) * signalcount) + Val(TextBox14.Text)) / (signalcount + 1), 1)
            End If
        End If

        ' Counted even when TextBox5 matched neither branch and the boxes were not refreshed.
        signalcount += 1
        Return False
    End Function

    ''' <summary>
    ''' Formats a second count as optional days plus hh:mm:ss with two-digit fields. Example: 90061
    ''' gives 1 day with 3661 left, then 1 hour, 1 minute and 1 second, so 1 day(s), 01:01:01; 75
    ''' gives 00:01:15. Hours stay below 24 because whole days are removed first.
    ''' </summary>
    Public Function SecondsToDateTimeSerial(ByVal Sec As Long) As String
        Dim lDay As Long
        Dim lHour As Long
        Dim lMinute As Long
        Dim lSeconds As Long
        Dim sString As String
        Dim lRest As Long = Sec


        lDay = lRest \ 86400
        lRest = lRest - (lDay * 86400)
        lHour = lRest \ 3600
        lRest = lRest - (lHour * 3600)
        lMinute = lRest \ 60
        lSeconds = lRest - (lMinute * 60)


        ' The day part appears only from 86400 seconds up. IIf evaluates both branches, which
        ' changes nothing here since neither has side effects.
        sString = IIf(Sec >= 86400, lDay & " day(s), ", Nothing) & _
        IIf(Sec >= 0, (Format(lHour, "0#") & ":"), Nothing) & _
        Format(lMinute, "0#") & _
        ":" & _
        Format(lSeconds, "0#")

        Return sString
    End Function


    ''' <summary>
    ''' Loads every editable setting into the form and fills the cached replies that setattributes
    ''' later needs.
    ''' </summary>
    Public Function retattributes()
        getupnp()
        get_network_info()
        get_sambasettings()
        get_sdsettings()
        get_bridgemode()
        get_sambausers()

        Return False
    End Function

    ''' <summary>
    ''' Posts every changed setting, each setter comparing against its cached reply, so
    ''' retattributes must have run first. Timer1 is re-enabled last because setupnp leaves it off.
    ''' </summary>
    Public Function setattributes()
        setupnp()
        set_network()
        setsamba()
        set_sdsettings()
        set_sambausers()

        Timer1.Enabled = True

        Return False
    End Function

    ''' <summary>
    ''' Reads the UPnP status, caches the reply for setupnp, appends it to the log, and checks
    ''' CheckBox1 for 1 or clears it for 0. Any other value leaves the box as it was.
    ''' </summary>
    Public Function getupnp()

        getwhere = "/api/security/upnp"
        upnp_state = getdata()

        Dim xDoc As XDocument = XDocument.Parse(upnp_state)
        Dim state As String

        state = xDoc.Descendants("response").Elements("UpnpStatus").Value
        RichTextBox1.Text = RichTextBox1.Text + xDoc.ToString

        CheckBox1.Enabled = True

        If state = "0" Then
            CheckBox1.Checked = False
        End If
        If state = "1" Then
            CheckBox1.Checked = True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Posts the UPnP state from CheckBox1 only when it differs from the cached reply. It switches
    ''' Timer1 off and leaves it off, and setattributes turns it back on.
    ''' </summary>
    Public Function setupnp()
        Dim state As String = "1"
        Timer1.Enabled = False
        If CheckBox1.Checked = False Then
            state = "0"
        End If
        If CheckBox1.Checked = True Then
            state = "1"
        End If
        Timer1.Enabled = False
        upnp_state = Replace(upnp_state, "<response>", "<request>")
        upnp_state = Replace(upnp_state, "</response>", "</request>")
        Dim xDoc As XDocument = XDocument.Parse(upnp_state)
        If state <> xDoc.Descendants("request").Elements("UpnpStatus").Value Then
            xDoc.Descendants("request").Elements("UpnpStatus").Value = state
            postwhere = "/api/security/upnp"
            make_request(xDoc.ToString)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Follows the getupnp pattern for the SD-card Samba switch, caching the reply for setsamba and
    ''' mirroring enabled into CheckBox4.
    ''' </summary>
    Public Function get_sambasettings()
        getwhere = "/api/sdcard/sdcardsamba"
        usbsamba_state = getdata()

        Dim xDoc As XDocument = XDocument.Parse(usbsamba_state)
        Dim state As String

        state = xDoc.Descendants("response").Elements("enabled").Value
        CheckBox4.Enabled = True

        If state = "0" Then
            CheckBox4.Checked = False
        End If
        If state = "1" Then
            CheckBox4.Checked = True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Sends CheckBox4 as 1 or 0 inside the cached Samba reply, only when it differs from the
    ''' enabled value last reported.
    ''' </summary>
    Public Function setsamba()
        Dim state As String = "0"
        If CheckBox4.Checked = True Then
            state = "1"
        End If
        usbsamba_state = Replace(usbsamba_state, "<response>", "<request>")
        usbsamba_state = Replace(usbsamba_state, "</response>", "</request>")
        Dim xDoc As XDocument = XDocument.Parse(usbsamba_state)
        If state <> xDoc.Descendants("request").Elements("enabled").Value Then
            xDoc.Descendants("request").Elements("enabled").Value = state
            postwhere = "/api/sdcard/sdcardsamba"
            make_request(xDoc.ToString)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Reads the DLNA switch into CheckBox5 and caches the reply for set_sdsettings. Values other
    ''' than 0 or 1 leave the box unchanged.
    ''' </summary>
    Public Function get_sdsettings()
        getwhere = "/api/sdcard/dlna-setting"
        dlna_state = getdata()

        Dim xDoc As XDocument = XDocument.Parse(dlna_state)
        Dim state As String

        state = xDoc.Descendants("response").Elements("enabled").Value
        CheckBox5.Enabled = True

        If state = "0" Then
            CheckBox5.Checked = False
        End If
        If state = "1" Then
            CheckBox5.Checked = True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Works like setsamba for DLNA and posts to dlna-setting only when the value has changed.
    ''' </summary>
    Public Function set_sdsettings()
        Dim state As String = "0"
        If CheckBox5.Checked = True Then
            state = "1"
        End If
        dlna_state = Replace(dlna_state, "<response>", "<request>")
        dlna_state = Replace(dlna_state, "</response>", "</request>")
        Dim xDoc As XDocument = XDocument.Parse(dlna_state)
        If state <> xDoc.Descendants("request").Elements("enabled").Value Then
            xDoc.Descendants("request").Elements("enabled").Value = state
            postwhere = "/api/sdcard/dlna-setting"
            make_request(xDoc.ToString)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Shows the bridge mode in CheckBox6. Unlike the other readers, it keeps no copy of the reply.
    ''' </summary>
    Public Function get_bridgemode()
        getwhere = "/api/security/bridgemode"

        Dim xDoc As XDocument = XDocument.Parse(getdata())
        Dim state As String

        state = xDoc.Descendants("response").Elements("bridgemode").Value
        CheckBox6.Enabled = True

        If state = "0" Then
            CheckBox6.Checked = False
        End If
        If state = "1" Then
            CheckBox6.Checked = True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Fills the share account's username and password boxes and caches the reply for
    ''' set_sambausers.
    ''' </summary>
    Public Function get_sambausers()
        getwhere = "/api/sdcard/share-account"
        sambausers_state = getdata()

        Dim xDoc As XDocument = XDocument.Parse(sambausers_state)
        TextBox27.Text = xDoc.Descendants("response").Elements("username").Value
        TextBox28.Text = xDoc.Descendants("response").Elements("password").Value
        TextBox27.Enabled = True
        TextBox28.Enabled = True

        Return False
    End Function

    Public Function set_sambausers()
        sambausers_state = Replace(sambausers_state, "<response>", "<request>")
        sambausers_state = Replace(sambausers_state, "</response>", "</request>")
        Dim xDoc As XDocument = XDocument.Parse(sambausers_state)
        ' If either field differs, both are written, so the request always carries the pair as it
        ' appears in the boxes.
        If xDoc.Descendants("request").Elements("username").Value <> TextBox27.Text Or xDoc.Descendants("request").Elements("password").Value <> TextBox28.Text Then
            xDoc.Descendants("request").Elements("username").Value = TextBox27.Text
            xDoc.Descendants("request").Elements("password").Value = TextBox28.Text
            postwhere = "/api/sdcard/share-account"
            make_request(xDoc.ToString)
        End If

        Return False
    End Function

End Class
