<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ipaddressbox = New System.Windows.Forms.TextBox()
        Me.usernamebox = New System.Windows.Forms.TextBox()
        Me.passwordbox = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox25 = New System.Windows.Forms.TextBox()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.TextBox28 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox4 = New System.Windows.Forms.RichTextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Text = "Address"
        Me.ipaddressbox.Location = New System.Drawing.Point(70, 12)
        Me.ipaddressbox.Size = New System.Drawing.Size(120, 20)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(200, 15)
        Me.Label2.Text = "Username"
        Me.usernamebox.Location = New System.Drawing.Point(265, 12)
        Me.usernamebox.Size = New System.Drawing.Size(90, 20)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(365, 15)
        Me.Label3.Text = "Password"
        Me.passwordbox.Location = New System.Drawing.Point(425, 12)
        Me.passwordbox.Size = New System.Drawing.Size(90, 20)
        Me.passwordbox.PasswordChar = "*"c
        Me.Button1.Location = New System.Drawing.Point(530, 10)
        Me.Button1.Size = New System.Drawing.Size(98, 23)
        Me.Button1.Text = "Connect"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 42)
        Me.Label4.Text = "Not connected"
        Me.TabControl1.Location = New System.Drawing.Point(12, 65)
        Me.TabControl1.Size = New System.Drawing.Size(616, 483)
        Me.TabPage1.Text = "Status"
        Me.TabPage2.Text = "Settings"
        Me.TabPage3.Text = "Log"
        Me.TabPage4.Text = "API"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 13)
        Me.Label9.Text = "Device name"
        Me.TextBox1.Location = New System.Drawing.Point(120, 10)
        Me.TextBox1.Size = New System.Drawing.Size(150, 20)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 39)
        Me.Label10.Text = "Software version"
        Me.TextBox2.Location = New System.Drawing.Point(120, 36)
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 65)
        Me.Label11.Text = "IMEI"
        Me.TextBox3.Location = New System.Drawing.Point(120, 62)
        Me.TextBox3.Size = New System.Drawing.Size(150, 20)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 91)
        Me.Label12.Text = "Operator"
        Me.TextBox4.Location = New System.Drawing.Point(120, 88)
        Me.TextBox4.Size = New System.Drawing.Size(150, 20)
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(8, 117)
        Me.LinkLabel3.Text = "MCC - MNC"
        Me.LinkLabel3.Enabled = False
        Me.TextBox10.Location = New System.Drawing.Point(120, 114)
        Me.TextBox10.Size = New System.Drawing.Size(150, 20)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 143)
        Me.Label13.Text = "Network type"
        Me.TextBox5.Location = New System.Drawing.Point(120, 140)
        Me.TextBox5.Size = New System.Drawing.Size(150, 20)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 169)
        Me.Label14.Text = "Connected for"
        Me.TextBox6.Location = New System.Drawing.Point(120, 166)
        Me.TextBox6.Size = New System.Drawing.Size(150, 20)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 195)
        Me.Label15.Text = "Cell ID"
        Me.TextBox9.Location = New System.Drawing.Point(120, 192)
        Me.TextBox9.Size = New System.Drawing.Size(150, 20)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 221)
        Me.Label16.Text = "Cell ID (hex)"
        Me.TextBox7.Location = New System.Drawing.Point(120, 218)
        Me.TextBox7.Size = New System.Drawing.Size(150, 20)
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 247)
        Me.Label17.Text = "LTE band"
        Me.TextBox8.Location = New System.Drawing.Point(120, 244)
        Me.TextBox8.Size = New System.Drawing.Size(150, 20)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(385, 13)
        Me.Label18.Text = "Now"
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(440, 13)
        Me.Label19.Text = "Min"
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(495, 13)
        Me.Label20.Text = "Max"
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(550, 13)
        Me.Label25.Text = "Avg"
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(285, 39)
        Me.TextBox11.Location = New System.Drawing.Point(385, 36)
        Me.TextBox11.Size = New System.Drawing.Size(50, 20)
        Me.TextBox18.Location = New System.Drawing.Point(440, 36)
        Me.TextBox18.Size = New System.Drawing.Size(50, 20)
        Me.TextBox22.Location = New System.Drawing.Point(495, 36)
        Me.TextBox22.Size = New System.Drawing.Size(50, 20)
        Me.TextBox26.Location = New System.Drawing.Point(550, 36)
        Me.TextBox26.Size = New System.Drawing.Size(50, 20)
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(285, 65)
        Me.TextBox12.Location = New System.Drawing.Point(385, 62)
        Me.TextBox12.Size = New System.Drawing.Size(50, 20)
        Me.TextBox17.Location = New System.Drawing.Point(440, 62)
        Me.TextBox17.Size = New System.Drawing.Size(50, 20)
        Me.TextBox21.Location = New System.Drawing.Point(495, 62)
        Me.TextBox21.Size = New System.Drawing.Size(50, 20)
        Me.TextBox25.Location = New System.Drawing.Point(550, 62)
        Me.TextBox25.Size = New System.Drawing.Size(50, 20)
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(285, 91)
        Me.TextBox13.Location = New System.Drawing.Point(385, 88)
        Me.TextBox13.Size = New System.Drawing.Size(50, 20)
        Me.TextBox16.Location = New System.Drawing.Point(440, 88)
        Me.TextBox16.Size = New System.Drawing.Size(50, 20)
        Me.TextBox20.Location = New System.Drawing.Point(495, 88)
        Me.TextBox20.Size = New System.Drawing.Size(50, 20)
        Me.TextBox24.Location = New System.Drawing.Point(550, 88)
        Me.TextBox24.Size = New System.Drawing.Size(50, 20)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(285, 117)
        Me.TextBox14.Location = New System.Drawing.Point(385, 114)
        Me.TextBox14.Size = New System.Drawing.Size(50, 20)
        Me.TextBox15.Location = New System.Drawing.Point(440, 114)
        Me.TextBox15.Size = New System.Drawing.Size(50, 20)
        Me.TextBox19.Location = New System.Drawing.Point(495, 114)
        Me.TextBox19.Size = New System.Drawing.Size(50, 20)
        Me.TextBox23.Location = New System.Drawing.Point(550, 114)
        Me.TextBox23.Size = New System.Drawing.Size(50, 20)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 272)
        Me.Label6.Text = "no data yet"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(285, 142)
        Me.Label5.Text = "no data yet"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(385, 142)
        Me.Label8.Text = "no data yet"
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(8, 318)
        Me.Label31.Text = "Update interval"
        Me.TrackBar1.Location = New System.Drawing.Point(120, 310)
        Me.TrackBar1.Size = New System.Drawing.Size(300, 45)
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Maximum = 60
        Me.TrackBar1.Value = 5
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(430, 318)
        Me.Label32.Text = "Update interval: 5secs"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(8, 370)
        Me.Label33.Visible = False
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 395)
        Me.Label34.Visible = False
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Size = New System.Drawing.Size(590, 250)
        Me.GroupBox2.Text = "Settings"
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 25)
        Me.Label29.Text = "Network mode"
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(120, 22)
        Me.ComboBox1.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.Items.AddRange(New Object() {"Auto", "2G only", "3G only", "3G preferred", "LTE only", "LTE preferred"})
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 55)
        Me.Label30.Text = "LTE band"
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Location = New System.Drawing.Point(120, 52)
        Me.ComboBox2.Size = New System.Drawing.Size(150, 21)
        Me.ComboBox2.Enabled = False
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 85)
        Me.CheckBox1.Text = "UPnP"
        Me.CheckBox1.Enabled = False
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(10, 110)
        Me.CheckBox4.Text = "USB share (Samba)"
        Me.CheckBox4.Enabled = False
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(10, 135)
        Me.CheckBox5.Text = "DLNA"
        Me.CheckBox5.Enabled = False
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.AutoCheck = False
        Me.CheckBox6.Location = New System.Drawing.Point(10, 160)
        Me.CheckBox6.Text = "Bridge mode"
        Me.CheckBox6.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(300, 20)
        Me.GroupBox4.Size = New System.Drawing.Size(270, 90)
        Me.GroupBox4.Text = "Share account"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(10, 25)
        Me.Label35.Text = "User"
        Me.TextBox27.Location = New System.Drawing.Point(90, 22)
        Me.TextBox27.Size = New System.Drawing.Size(160, 20)
        Me.TextBox27.Enabled = False
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 55)
        Me.Label36.Text = "Password"
        Me.TextBox28.Location = New System.Drawing.Point(90, 52)
        Me.TextBox28.Size = New System.Drawing.Size(160, 20)
        Me.TextBox28.Enabled = False
        Me.Button5.Location = New System.Drawing.Point(10, 205)
        Me.Button5.Size = New System.Drawing.Size(130, 25)
        Me.Button5.Text = "Apply settings"
        Me.Button6.Location = New System.Drawing.Point(150, 205)
        Me.Button6.Size = New System.Drawing.Size(130, 25)
        Me.Button6.Text = "Read settings"
        Me.Button7.Location = New System.Drawing.Point(290, 205)
        Me.Button7.Size = New System.Drawing.Size(130, 25)
        Me.Button7.Text = "Reboot"
        Me.Button8.Location = New System.Drawing.Point(430, 205)
        Me.Button8.Size = New System.Drawing.Size(130, 25)
        Me.Button8.Text = "Bridge mode on"
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(8, 11)
        Me.Label38.Text = "API"
        Me.ComboBox3.Location = New System.Drawing.Point(70, 8)
        Me.ComboBox3.Size = New System.Drawing.Size(300, 21)
        Me.Button9.Location = New System.Drawing.Point(380, 7)
        Me.Button9.Size = New System.Drawing.Size(80, 23)
        Me.Button9.Text = "GET"
        Me.Button9.Enabled = False
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(8, 40)
        Me.Label39.Text = "Legend"
        Me.RichTextBox4.Location = New System.Drawing.Point(70, 38)
        Me.RichTextBox4.Size = New System.Drawing.Size(525, 50)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 100)
        Me.Label7.Text = "Reply"
        Me.RichTextBox2.Location = New System.Drawing.Point(8, 118)
        Me.RichTextBox2.Size = New System.Drawing.Size(587, 140)
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(8, 268)
        Me.Label37.Text = "Request"
        Me.Button10.Location = New System.Drawing.Point(515, 264)
        Me.Button10.Size = New System.Drawing.Size(80, 23)
        Me.Button10.Text = "POST"
        Me.Button10.Enabled = False
        Me.RichTextBox3.Location = New System.Drawing.Point(8, 290)
        Me.RichTextBox3.Size = New System.Drawing.Size(587, 140)
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        Me.ClientSize = New System.Drawing.Size(640, 560)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.TextBox27)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.TextBox28)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.CheckBox4)
        Me.GroupBox2.Controls.Add(Me.CheckBox5)
        Me.GroupBox2.Controls.Add(Me.CheckBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.LinkLabel3)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.TextBox9)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.TextBox11)
        Me.TabPage1.Controls.Add(Me.TextBox18)
        Me.TabPage1.Controls.Add(Me.TextBox22)
        Me.TabPage1.Controls.Add(Me.TextBox26)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.TextBox12)
        Me.TabPage1.Controls.Add(Me.TextBox17)
        Me.TabPage1.Controls.Add(Me.TextBox21)
        Me.TabPage1.Controls.Add(Me.TextBox25)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.TextBox13)
        Me.TabPage1.Controls.Add(Me.TextBox16)
        Me.TabPage1.Controls.Add(Me.TextBox20)
        Me.TabPage1.Controls.Add(Me.TextBox24)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.TextBox14)
        Me.TabPage1.Controls.Add(Me.TextBox15)
        Me.TabPage1.Controls.Add(Me.TextBox19)
        Me.TabPage1.Controls.Add(Me.TextBox23)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.TrackBar1)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.RichTextBox1)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.ComboBox3)
        Me.TabPage4.Controls.Add(Me.Button9)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.RichTextBox4)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Controls.Add(Me.RichTextBox2)
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Controls.Add(Me.RichTextBox3)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ipaddressbox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.usernamebox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.passwordbox)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TabControl1)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
End Class
