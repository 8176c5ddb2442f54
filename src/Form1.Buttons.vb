Imports System.Xml


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' setattributes posts back the raw replies stored by retattributes, changing only fields that
    ''' differ from the form, so Button6 or a login must have loaded them first.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        setattributes()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        retattributes()
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' make_request reads postwhere, so it is set before the call; after this endpoint
        ' make_request stops polling and asks for a new login.
        postwhere = "/api/device/control"
        Dim xml As XDocument = XDocument.Parse("<request><Control></Control></request>")
        xml...<request>.<Control>.Value = "1"
        make_request(xml.ToString)
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        ' Always sends "1"; this handler never sends "0", whatever CheckBox6 shows.
        postwhere = "/api/security/bridgemode"
        Dim xml As XDocument = XDocument.Parse("<request><bridgemode></bridgemode></request>")
        xml...<request>.<bridgemode>.Value = "1"
        make_request(xml.ToString)
    End Sub

    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        getwhere = ComboBox3.Text
        Dim data As String = getdata()
        Try
            Dim xml As XDocument = XDocument.Parse(data)
            RichTextBox2.Text = xml.ToString()
        Catch
            ' Text that isn't XML is shown raw, while getdata's failure text
            ' "<error>error</error>" parses and is shown indented.
            RichTextBox2.Text = data
        End Try
        ' Each manual read is followed by a fresh home page fetch and login, which renews the
        ' token. RichTextBox2 is filled above, so apirequestparse then copies this reply.
        gethomepage()
        apirequestparse()
    End Sub

    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        If Not RichTextBox3.Text Is String.Empty And Not ComboBox3.Text Is String.Empty Then
            ' Set before the parse, so an invalid or cancelled write still leaves postwhere
            ' pointing here.
            postwhere = ComboBox3.Text
            Try
                ' Malformed text throws here and reaches the Catch, so nothing is posted.
                Dim xml As XDocument = XDocument.Parse(RichTextBox3.Text)
                ' The dialog shows the re-serialized document, which is the same string passed to
                ' make_request. XDocument.ToString drops any XML declaration, so a declaration
                ' typed in the box is not sent.
                If MessageBox.Show("Are you absolutely sure that you want to write:" + Environment.NewLine + Environment.NewLine + xml.ToString + Environment.NewLine + Environment.NewLine + "To:" + ComboBox3.Text + Environment.NewLine + Environment.NewLine + "I'm not sure what will happen if you screw up!!", "Write to API", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    make_request(xml.ToString)
                End If
            Catch
                MessageBox.Show(RichTextBox3.Text + Environment.NewLine + Environment.NewLine + "Is not valid XML data!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Nothing to request.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    Private Sub usernamebox_TextChanged(sender As System.Object, e As System.EventArgs) Handles usernamebox.TextChanged

    End Sub
End Class
