<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEcm1SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm1First = New System.Windows.Forms.TextBox()
        Me.txtEcm1Last = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEcm2SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm2First = New System.Windows.Forms.TextBox()
        Me.txtEcm2Last = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEcm3SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm3First = New System.Windows.Forms.TextBox()
        Me.txtEcm3Last = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEcm4SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm4First = New System.Windows.Forms.TextBox()
        Me.txtEcm4Last = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtEcm5SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm5First = New System.Windows.Forms.TextBox()
        Me.txtEcm5Last = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtEcm6SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm6First = New System.Windows.Forms.TextBox()
        Me.txtEcm6Last = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEcm7SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm7First = New System.Windows.Forms.TextBox()
        Me.txtEcm7Last = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEcm8SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm8First = New System.Windows.Forms.TextBox()
        Me.txtEcm8Last = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEcm9SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm9First = New System.Windows.Forms.TextBox()
        Me.txtEcm9Last = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEcm10SerialNumber = New System.Windows.Forms.TextBox()
        Me.txtEcm10First = New System.Windows.Forms.TextBox()
        Me.txtEcm10Last = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chkPort1Enabled = New System.Windows.Forms.CheckBox()
        Me.cboPortType1 = New System.Windows.Forms.ComboBox()
        Me.txtPort1PortNumber = New System.Windows.Forms.TextBox()
        Me.chkPort1OpenOnStartup = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.chkPort2Enabled = New System.Windows.Forms.CheckBox()
        Me.cboPortType2 = New System.Windows.Forms.ComboBox()
        Me.txtPort2PortNumber = New System.Windows.Forms.TextBox()
        Me.chkPort2OpenOnStartup = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.chkPort3Enabled = New System.Windows.Forms.CheckBox()
        Me.cboPortType3 = New System.Windows.Forms.ComboBox()
        Me.txtPort3PortNumber = New System.Windows.Forms.TextBox()
        Me.chkPort3OpenOnStartup = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkPort4Enabled = New System.Windows.Forms.CheckBox()
        Me.cboPortType4 = New System.Windows.Forms.ComboBox()
        Me.txtPort4PortNumber = New System.Windows.Forms.TextBox()
        Me.chkPort4OpenOnStartup = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkPort5Enabled = New System.Windows.Forms.CheckBox()
        Me.cboPortType5 = New System.Windows.Forms.ComboBox()
        Me.txtPort5PortNumber = New System.Windows.Forms.TextBox()
        Me.chkPort5OpenOnStartup = New System.Windows.Forms.CheckBox()
        Me.chkStartCsvFile = New System.Windows.Forms.CheckBox()
        Me.chkStartMinimized = New System.Windows.Forms.CheckBox()
        Me.chkEnableBroadcastsOnStartup = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtRemoteUdpPort = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtCsvPath = New System.Windows.Forms.TextBox()
        Me.ChkDebugOn = New System.Windows.Forms.CheckBox()
        Me.pnlDebugLevel = New System.Windows.Forms.Panel()
        Me.radFew = New System.Windows.Forms.RadioButton()
        Me.radMore = New System.Windows.Forms.RadioButton()
        Me.radAll = New System.Windows.Forms.RadioButton()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnlDebugLevel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Text = "Meter"
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(70, 10)
        Me.Label2.Text = "Serial #"
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 10)
        Me.Label3.Text = "First Ch"
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(230, 10)
        Me.Label4.Text = "Last Ch"
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 33)
        Me.Label5.Text = "Meter 1"
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 4
        '
        'txtEcm1SerialNumber
        '
        Me.txtEcm1SerialNumber.Location = New System.Drawing.Point(70, 30)
        Me.txtEcm1SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm1SerialNumber.Name = "txtEcm1SerialNumber"
        Me.txtEcm1SerialNumber.TabIndex = 5
        '
        'txtEcm1First
        '
        Me.txtEcm1First.Location = New System.Drawing.Point(170, 30)
        Me.txtEcm1First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm1First.Name = "txtEcm1First"
        Me.txtEcm1First.TabIndex = 6
        '
        'txtEcm1Last
        '
        Me.txtEcm1Last.Location = New System.Drawing.Point(230, 30)
        Me.txtEcm1Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm1Last.Name = "txtEcm1Last"
        Me.txtEcm1Last.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 59)
        Me.Label6.Text = "Meter 2"
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 8
        '
        'txtEcm2SerialNumber
        '
        Me.txtEcm2SerialNumber.Location = New System.Drawing.Point(70, 56)
        Me.txtEcm2SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm2SerialNumber.Name = "txtEcm2SerialNumber"
        Me.txtEcm2SerialNumber.TabIndex = 9
        '
        'txtEcm2First
        '
        Me.txtEcm2First.Location = New System.Drawing.Point(170, 56)
        Me.txtEcm2First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm2First.Name = "txtEcm2First"
        Me.txtEcm2First.TabIndex = 10
        '
        'txtEcm2Last
        '
        Me.txtEcm2Last.Location = New System.Drawing.Point(230, 56)
        Me.txtEcm2Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm2Last.Name = "txtEcm2Last"
        Me.txtEcm2Last.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 85)
        Me.Label7.Text = "Meter 3"
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        '
        'txtEcm3SerialNumber
        '
        Me.txtEcm3SerialNumber.Location = New System.Drawing.Point(70, 82)
        Me.txtEcm3SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm3SerialNumber.Name = "txtEcm3SerialNumber"
        Me.txtEcm3SerialNumber.TabIndex = 13
        '
        'txtEcm3First
        '
        Me.txtEcm3First.Location = New System.Drawing.Point(170, 82)
        Me.txtEcm3First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm3First.Name = "txtEcm3First"
        Me.txtEcm3First.TabIndex = 14
        '
        'txtEcm3Last
        '
        Me.txtEcm3Last.Location = New System.Drawing.Point(230, 82)
        Me.txtEcm3Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm3Last.Name = "txtEcm3Last"
        Me.txtEcm3Last.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 111)
        Me.Label8.Text = "Meter 4"
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 16
        '
        'txtEcm4SerialNumber
        '
        Me.txtEcm4SerialNumber.Location = New System.Drawing.Point(70, 108)
        Me.txtEcm4SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm4SerialNumber.Name = "txtEcm4SerialNumber"
        Me.txtEcm4SerialNumber.TabIndex = 17
        '
        'txtEcm4First
        '
        Me.txtEcm4First.Location = New System.Drawing.Point(170, 108)
        Me.txtEcm4First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm4First.Name = "txtEcm4First"
        Me.txtEcm4First.TabIndex = 18
        '
        'txtEcm4Last
        '
        Me.txtEcm4Last.Location = New System.Drawing.Point(230, 108)
        Me.txtEcm4Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm4Last.Name = "txtEcm4Last"
        Me.txtEcm4Last.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 137)
        Me.Label9.Text = "Meter 5"
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 20
        '
        'txtEcm5SerialNumber
        '
        Me.txtEcm5SerialNumber.Location = New System.Drawing.Point(70, 134)
        Me.txtEcm5SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm5SerialNumber.Name = "txtEcm5SerialNumber"
        Me.txtEcm5SerialNumber.TabIndex = 21
        '
        'txtEcm5First
        '
        Me.txtEcm5First.Location = New System.Drawing.Point(170, 134)
        Me.txtEcm5First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm5First.Name = "txtEcm5First"
        Me.txtEcm5First.TabIndex = 22
        '
        'txtEcm5Last
        '
        Me.txtEcm5Last.Location = New System.Drawing.Point(230, 134)
        Me.txtEcm5Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm5Last.Name = "txtEcm5Last"
        Me.txtEcm5Last.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 163)
        Me.Label10.Text = "Meter 6"
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 24
        '
        'txtEcm6SerialNumber
        '
        Me.txtEcm6SerialNumber.Location = New System.Drawing.Point(70, 160)
        Me.txtEcm6SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm6SerialNumber.Name = "txtEcm6SerialNumber"
        Me.txtEcm6SerialNumber.TabIndex = 25
        '
        'txtEcm6First
        '
        Me.txtEcm6First.Location = New System.Drawing.Point(170, 160)
        Me.txtEcm6First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm6First.Name = "txtEcm6First"
        Me.txtEcm6First.TabIndex = 26
        '
        'txtEcm6Last
        '
        Me.txtEcm6Last.Location = New System.Drawing.Point(230, 160)
        Me.txtEcm6Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm6Last.Name = "txtEcm6Last"
        Me.txtEcm6Last.TabIndex = 27
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 189)
        Me.Label11.Text = "Meter 7"
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 28
        '
        'txtEcm7SerialNumber
        '
        Me.txtEcm7SerialNumber.Location = New System.Drawing.Point(70, 186)
        Me.txtEcm7SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm7SerialNumber.Name = "txtEcm7SerialNumber"
        Me.txtEcm7SerialNumber.TabIndex = 29
        '
        'txtEcm7First
        '
        Me.txtEcm7First.Location = New System.Drawing.Point(170, 186)
        Me.txtEcm7First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm7First.Name = "txtEcm7First"
        Me.txtEcm7First.TabIndex = 30
        '
        'txtEcm7Last
        '
        Me.txtEcm7Last.Location = New System.Drawing.Point(230, 186)
        Me.txtEcm7Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm7Last.Name = "txtEcm7Last"
        Me.txtEcm7Last.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 215)
        Me.Label12.Text = "Meter 8"
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 32
        '
        'txtEcm8SerialNumber
        '
        Me.txtEcm8SerialNumber.Location = New System.Drawing.Point(70, 212)
        Me.txtEcm8SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm8SerialNumber.Name = "txtEcm8SerialNumber"
        Me.txtEcm8SerialNumber.TabIndex = 33
        '
        'txtEcm8First
        '
        Me.txtEcm8First.Location = New System.Drawing.Point(170, 212)
        Me.txtEcm8First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm8First.Name = "txtEcm8First"
        Me.txtEcm8First.TabIndex = 34
        '
        'txtEcm8Last
        '
        Me.txtEcm8Last.Location = New System.Drawing.Point(230, 212)
        Me.txtEcm8Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm8Last.Name = "txtEcm8Last"
        Me.txtEcm8Last.TabIndex = 35
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(10, 241)
        Me.Label13.Text = "Meter 9"
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 36
        '
        'txtEcm9SerialNumber
        '
        Me.txtEcm9SerialNumber.Location = New System.Drawing.Point(70, 238)
        Me.txtEcm9SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm9SerialNumber.Name = "txtEcm9SerialNumber"
        Me.txtEcm9SerialNumber.TabIndex = 37
        '
        'txtEcm9First
        '
        Me.txtEcm9First.Location = New System.Drawing.Point(170, 238)
        Me.txtEcm9First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm9First.Name = "txtEcm9First"
        Me.txtEcm9First.TabIndex = 38
        '
        'txtEcm9Last
        '
        Me.txtEcm9Last.Location = New System.Drawing.Point(230, 238)
        Me.txtEcm9Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm9Last.Name = "txtEcm9Last"
        Me.txtEcm9Last.TabIndex = 39
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 267)
        Me.Label14.Text = "Meter 10"
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 40
        '
        'txtEcm10SerialNumber
        '
        Me.txtEcm10SerialNumber.Location = New System.Drawing.Point(70, 264)
        Me.txtEcm10SerialNumber.Size = New System.Drawing.Size(90, 20)
        Me.txtEcm10SerialNumber.Name = "txtEcm10SerialNumber"
        Me.txtEcm10SerialNumber.TabIndex = 41
        '
        'txtEcm10First
        '
        Me.txtEcm10First.Location = New System.Drawing.Point(170, 264)
        Me.txtEcm10First.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm10First.Name = "txtEcm10First"
        Me.txtEcm10First.TabIndex = 42
        '
        'txtEcm10Last
        '
        Me.txtEcm10Last.Location = New System.Drawing.Point(230, 264)
        Me.txtEcm10Last.Size = New System.Drawing.Size(50, 20)
        Me.txtEcm10Last.Name = "txtEcm10Last"
        Me.txtEcm10Last.TabIndex = 43
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(300, 10)
        Me.Label15.Text = "Port"
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 44
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(345, 10)
        Me.Label16.Text = "Enabled"
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 45
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(405, 10)
        Me.Label17.Text = "Type"
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 46
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(470, 10)
        Me.Label18.Text = "Port #"
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 47
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(530, 10)
        Me.Label19.Text = "Open on Startup"
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 48
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(300, 33)
        Me.Label20.Text = "Port 1"
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 49
        '
        'chkPort1Enabled
        '
        Me.chkPort1Enabled.AutoSize = True
        Me.chkPort1Enabled.Location = New System.Drawing.Point(360, 33)
        Me.chkPort1Enabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPort1Enabled.Name = "chkPort1Enabled"
        Me.chkPort1Enabled.TabIndex = 50
        '
        'cboPortType1
        '
        Me.cboPortType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortType1.Items.AddRange(New Object() {"COM", "TCP"})
        Me.cboPortType1.Location = New System.Drawing.Point(400, 30)
        Me.cboPortType1.Size = New System.Drawing.Size(60, 21)
        Me.cboPortType1.Name = "cboPortType1"
        Me.cboPortType1.TabIndex = 51
        '
        'txtPort1PortNumber
        '
        Me.txtPort1PortNumber.Location = New System.Drawing.Point(470, 30)
        Me.txtPort1PortNumber.Size = New System.Drawing.Size(55, 20)
        Me.txtPort1PortNumber.Name = "txtPort1PortNumber"
        Me.txtPort1PortNumber.TabIndex = 52
        '
        'chkPort1OpenOnStartup
        '
        Me.chkPort1OpenOnStartup.AutoSize = True
        Me.chkPort1OpenOnStartup.Location = New System.Drawing.Point(560, 33)
        Me.chkPort1OpenOnStartup.Size = New System.Drawing.Size(15, 14)
        Me.chkPort1OpenOnStartup.Name = "chkPort1OpenOnStartup"
        Me.chkPort1OpenOnStartup.TabIndex = 53
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(300, 59)
        Me.Label21.Text = "Port 2"
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 54
        '
        'chkPort2Enabled
        '
        Me.chkPort2Enabled.AutoSize = True
        Me.chkPort2Enabled.Location = New System.Drawing.Point(360, 59)
        Me.chkPort2Enabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPort2Enabled.Name = "chkPort2Enabled"
        Me.chkPort2Enabled.TabIndex = 55
        '
        'cboPortType2
        '
        Me.cboPortType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortType2.Items.AddRange(New Object() {"COM", "TCP"})
        Me.cboPortType2.Location = New System.Drawing.Point(400, 56)
        Me.cboPortType2.Size = New System.Drawing.Size(60, 21)
        Me.cboPortType2.Name = "cboPortType2"
        Me.cboPortType2.TabIndex = 56
        '
        'txtPort2PortNumber
        '
        Me.txtPort2PortNumber.Location = New System.Drawing.Point(470, 56)
        Me.txtPort2PortNumber.Size = New System.Drawing.Size(55, 20)
        Me.txtPort2PortNumber.Name = "txtPort2PortNumber"
        Me.txtPort2PortNumber.TabIndex = 57
        '
        'chkPort2OpenOnStartup
        '
        Me.chkPort2OpenOnStartup.AutoSize = True
        Me.chkPort2OpenOnStartup.Location = New System.Drawing.Point(560, 59)
        Me.chkPort2OpenOnStartup.Size = New System.Drawing.Size(15, 14)
        Me.chkPort2OpenOnStartup.Name = "chkPort2OpenOnStartup"
        Me.chkPort2OpenOnStartup.TabIndex = 58
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(300, 85)
        Me.Label22.Text = "Port 3"
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 59
        '
        'chkPort3Enabled
        '
        Me.chkPort3Enabled.AutoSize = True
        Me.chkPort3Enabled.Location = New System.Drawing.Point(360, 85)
        Me.chkPort3Enabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPort3Enabled.Name = "chkPort3Enabled"
        Me.chkPort3Enabled.TabIndex = 60
        '
        'cboPortType3
        '
        Me.cboPortType3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortType3.Items.AddRange(New Object() {"COM", "TCP"})
        Me.cboPortType3.Location = New System.Drawing.Point(400, 82)
        Me.cboPortType3.Size = New System.Drawing.Size(60, 21)
        Me.cboPortType3.Name = "cboPortType3"
        Me.cboPortType3.TabIndex = 61
        '
        'txtPort3PortNumber
        '
        Me.txtPort3PortNumber.Location = New System.Drawing.Point(470, 82)
        Me.txtPort3PortNumber.Size = New System.Drawing.Size(55, 20)
        Me.txtPort3PortNumber.Name = "txtPort3PortNumber"
        Me.txtPort3PortNumber.TabIndex = 62
        '
        'chkPort3OpenOnStartup
        '
        Me.chkPort3OpenOnStartup.AutoSize = True
        Me.chkPort3OpenOnStartup.Location = New System.Drawing.Point(560, 85)
        Me.chkPort3OpenOnStartup.Size = New System.Drawing.Size(15, 14)
        Me.chkPort3OpenOnStartup.Name = "chkPort3OpenOnStartup"
        Me.chkPort3OpenOnStartup.TabIndex = 63
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(300, 111)
        Me.Label23.Text = "Port 4"
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 64
        '
        'chkPort4Enabled
        '
        Me.chkPort4Enabled.AutoSize = True
        Me.chkPort4Enabled.Location = New System.Drawing.Point(360, 111)
        Me.chkPort4Enabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPort4Enabled.Name = "chkPort4Enabled"
        Me.chkPort4Enabled.TabIndex = 65
        '
        'cboPortType4
        '
        Me.cboPortType4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortType4.Items.AddRange(New Object() {"COM", "TCP"})
        Me.cboPortType4.Location = New System.Drawing.Point(400, 108)
        Me.cboPortType4.Size = New System.Drawing.Size(60, 21)
        Me.cboPortType4.Name = "cboPortType4"
        Me.cboPortType4.TabIndex = 66
        '
        'txtPort4PortNumber
        '
        Me.txtPort4PortNumber.Location = New System.Drawing.Point(470, 108)
        Me.txtPort4PortNumber.Size = New System.Drawing.Size(55, 20)
        Me.txtPort4PortNumber.Name = "txtPort4PortNumber"
        Me.txtPort4PortNumber.TabIndex = 67
        '
        'chkPort4OpenOnStartup
        '
        Me.chkPort4OpenOnStartup.AutoSize = True
        Me.chkPort4OpenOnStartup.Location = New System.Drawing.Point(560, 111)
        Me.chkPort4OpenOnStartup.Size = New System.Drawing.Size(15, 14)
        Me.chkPort4OpenOnStartup.Name = "chkPort4OpenOnStartup"
        Me.chkPort4OpenOnStartup.TabIndex = 68
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(300, 137)
        Me.Label24.Text = "Port 5"
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 69
        '
        'chkPort5Enabled
        '
        Me.chkPort5Enabled.AutoSize = True
        Me.chkPort5Enabled.Location = New System.Drawing.Point(360, 137)
        Me.chkPort5Enabled.Size = New System.Drawing.Size(15, 14)
        Me.chkPort5Enabled.Name = "chkPort5Enabled"
        Me.chkPort5Enabled.TabIndex = 70
        '
        'cboPortType5
        '
        Me.cboPortType5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortType5.Items.AddRange(New Object() {"COM", "TCP"})
        Me.cboPortType5.Location = New System.Drawing.Point(400, 134)
        Me.cboPortType5.Size = New System.Drawing.Size(60, 21)
        Me.cboPortType5.Name = "cboPortType5"
        Me.cboPortType5.TabIndex = 71
        '
        'txtPort5PortNumber
        '
        Me.txtPort5PortNumber.Location = New System.Drawing.Point(470, 134)
        Me.txtPort5PortNumber.Size = New System.Drawing.Size(55, 20)
        Me.txtPort5PortNumber.Name = "txtPort5PortNumber"
        Me.txtPort5PortNumber.TabIndex = 72
        '
        'chkPort5OpenOnStartup
        '
        Me.chkPort5OpenOnStartup.AutoSize = True
        Me.chkPort5OpenOnStartup.Location = New System.Drawing.Point(560, 137)
        Me.chkPort5OpenOnStartup.Size = New System.Drawing.Size(15, 14)
        Me.chkPort5OpenOnStartup.Name = "chkPort5OpenOnStartup"
        Me.chkPort5OpenOnStartup.TabIndex = 73
        '
        'chkStartCsvFile
        '
        Me.chkStartCsvFile.AutoSize = True
        Me.chkStartCsvFile.Location = New System.Drawing.Point(300, 165)
        Me.chkStartCsvFile.Text = "Start CSV File on Startup"
        Me.chkStartCsvFile.Name = "chkStartCsvFile"
        Me.chkStartCsvFile.TabIndex = 74
        '
        'chkStartMinimized
        '
        Me.chkStartMinimized.AutoSize = True
        Me.chkStartMinimized.Location = New System.Drawing.Point(300, 190)
        Me.chkStartMinimized.Text = "Start Minimized"
        Me.chkStartMinimized.Name = "chkStartMinimized"
        Me.chkStartMinimized.TabIndex = 75
        '
        'chkEnableBroadcastsOnStartup
        '
        Me.chkEnableBroadcastsOnStartup.AutoSize = True
        Me.chkEnableBroadcastsOnStartup.Location = New System.Drawing.Point(300, 215)
        Me.chkEnableBroadcastsOnStartup.Text = "Enable Broadcasts on Startup"
        Me.chkEnableBroadcastsOnStartup.Name = "chkEnableBroadcastsOnStartup"
        Me.chkEnableBroadcastsOnStartup.TabIndex = 76
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(300, 246)
        Me.Label25.Text = "Remote UDP Port(s)"
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 77
        '
        'txtRemoteUdpPort
        '
        Me.txtRemoteUdpPort.Location = New System.Drawing.Point(420, 243)
        Me.txtRemoteUdpPort.Size = New System.Drawing.Size(180, 20)
        Me.txtRemoteUdpPort.Name = "txtRemoteUdpPort"
        Me.txtRemoteUdpPort.TabIndex = 78
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(300, 272)
        Me.Label26.Text = "CSV Path"
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 79
        '
        'txtCsvPath
        '
        Me.txtCsvPath.Location = New System.Drawing.Point(420, 269)
        Me.txtCsvPath.Size = New System.Drawing.Size(180, 20)
        Me.txtCsvPath.Name = "txtCsvPath"
        Me.txtCsvPath.TabIndex = 80
        '
        'ChkDebugOn
        '
        Me.ChkDebugOn.AutoSize = True
        Me.ChkDebugOn.Location = New System.Drawing.Point(300, 298)
        Me.ChkDebugOn.Text = "Debug Log"
        Me.ChkDebugOn.Name = "ChkDebugOn"
        Me.ChkDebugOn.TabIndex = 81
        '
        'pnlDebugLevel
        '
        Me.pnlDebugLevel.Controls.Add(Me.radFew)
        Me.pnlDebugLevel.Controls.Add(Me.radMore)
        Me.pnlDebugLevel.Controls.Add(Me.radAll)
        Me.pnlDebugLevel.Location = New System.Drawing.Point(420, 294)
        Me.pnlDebugLevel.Size = New System.Drawing.Size(180, 24)
        Me.pnlDebugLevel.Name = "pnlDebugLevel"
        Me.pnlDebugLevel.TabIndex = 82
        '
        'radFew
        '
        Me.radFew.AutoSize = True
        Me.radFew.Location = New System.Drawing.Point(0, 3)
        Me.radFew.Size = New System.Drawing.Size(43, 17)
        Me.radFew.Text = "Few"
        Me.radFew.Name = "radFew"
        Me.radFew.TabIndex = 83
        '
        'radMore
        '
        Me.radMore.AutoSize = True
        Me.radMore.Location = New System.Drawing.Point(60, 3)
        Me.radMore.Size = New System.Drawing.Size(49, 17)
        Me.radMore.Text = "More"
        Me.radMore.Name = "radMore"
        Me.radMore.TabIndex = 84
        '
        'radAll
        '
        Me.radAll.AutoSize = True
        Me.radAll.Location = New System.Drawing.Point(120, 3)
        Me.radAll.Size = New System.Drawing.Size(36, 17)
        Me.radAll.Text = "All"
        Me.radAll.Name = "radAll"
        Me.radAll.TabIndex = 85
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(525, 330)
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        Me.btnSave.Name = "btnSave"
        Me.btnSave.TabIndex = 86
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(620, 365)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.pnlDebugLevel)
        Me.Controls.Add(Me.ChkDebugOn)
        Me.Controls.Add(Me.txtCsvPath)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtRemoteUdpPort)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.chkEnableBroadcastsOnStartup)
        Me.Controls.Add(Me.chkStartMinimized)
        Me.Controls.Add(Me.chkStartCsvFile)
        Me.Controls.Add(Me.chkPort5OpenOnStartup)
        Me.Controls.Add(Me.txtPort5PortNumber)
        Me.Controls.Add(Me.cboPortType5)
        Me.Controls.Add(Me.chkPort5Enabled)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.chkPort4OpenOnStartup)
        Me.Controls.Add(Me.txtPort4PortNumber)
        Me.Controls.Add(Me.cboPortType4)
        Me.Controls.Add(Me.chkPort4Enabled)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.chkPort3OpenOnStartup)
        Me.Controls.Add(Me.txtPort3PortNumber)
        Me.Controls.Add(Me.cboPortType3)
        Me.Controls.Add(Me.chkPort3Enabled)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.chkPort2OpenOnStartup)
        Me.Controls.Add(Me.txtPort2PortNumber)
        Me.Controls.Add(Me.cboPortType2)
        Me.Controls.Add(Me.chkPort2Enabled)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.chkPort1OpenOnStartup)
        Me.Controls.Add(Me.txtPort1PortNumber)
        Me.Controls.Add(Me.cboPortType1)
        Me.Controls.Add(Me.chkPort1Enabled)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtEcm10Last)
        Me.Controls.Add(Me.txtEcm10First)
        Me.Controls.Add(Me.txtEcm10SerialNumber)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtEcm9Last)
        Me.Controls.Add(Me.txtEcm9First)
        Me.Controls.Add(Me.txtEcm9SerialNumber)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtEcm8Last)
        Me.Controls.Add(Me.txtEcm8First)
        Me.Controls.Add(Me.txtEcm8SerialNumber)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtEcm7Last)
        Me.Controls.Add(Me.txtEcm7First)
        Me.Controls.Add(Me.txtEcm7SerialNumber)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtEcm6Last)
        Me.Controls.Add(Me.txtEcm6First)
        Me.Controls.Add(Me.txtEcm6SerialNumber)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtEcm5Last)
        Me.Controls.Add(Me.txtEcm5First)
        Me.Controls.Add(Me.txtEcm5SerialNumber)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtEcm4Last)
        Me.Controls.Add(Me.txtEcm4First)
        Me.Controls.Add(Me.txtEcm4SerialNumber)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtEcm3Last)
        Me.Controls.Add(Me.txtEcm3First)
        Me.Controls.Add(Me.txtEcm3SerialNumber)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEcm2Last)
        Me.Controls.Add(Me.txtEcm2First)
        Me.Controls.Add(Me.txtEcm2SerialNumber)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtEcm1Last)
        Me.Controls.Add(Me.txtEcm1First)
        Me.Controls.Add(Me.txtEcm1SerialNumber)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "tenLannovioServer Options"
        Me.pnlDebugLevel.ResumeLayout(False)
        Me.pnlDebugLevel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEcm1SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm1First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm1Last As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEcm2SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm2First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm2Last As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEcm3SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm3First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm3Last As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtEcm4SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm4First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm4Last As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtEcm5SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm5First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm5Last As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEcm6SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm6First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm6Last As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEcm7SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm7First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm7Last As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEcm8SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm8First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm8Last As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtEcm9SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm9First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm9Last As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEcm10SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm10First As System.Windows.Forms.TextBox
    Friend WithEvents txtEcm10Last As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkPort1Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboPortType1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort1PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPort1OpenOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents chkPort2Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboPortType2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort2PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPort2OpenOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkPort3Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboPortType3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort3PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPort3OpenOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chkPort4Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboPortType4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort4PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPort4OpenOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkPort5Enabled As System.Windows.Forms.CheckBox
    Friend WithEvents cboPortType5 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort5PortNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPort5OpenOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartCsvFile As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartMinimized As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableBroadcastsOnStartup As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteUdpPort As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtCsvPath As System.Windows.Forms.TextBox
    Friend WithEvents ChkDebugOn As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDebugLevel As System.Windows.Forms.Panel
    Friend WithEvents radFew As System.Windows.Forms.RadioButton
    Friend WithEvents radMore As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
