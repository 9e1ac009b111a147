''' <summary>
''' The Options dialog. frmMain fills it at start-up and keeps this one instance, so closing it only
''' hides it. Save writes every field back into My.Settings in the form that tmrStartup_Tick reads.
''' </summary>
Public Class frmOptions

    Private Sub ChkDebugOn_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDebugOn.CheckedChanged
        pnlDebugLevel.Visible = ChkDebugOn.Checked
    End Sub

    Private Sub frmOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Each list keeps one entry per field, an empty one included, so the next start still finds ten
    ''' meter and five port entries. A meter is enabled when its serial number is not 0, and port
    ''' type item 0 is a serial port. The start-up options take effect at the next start.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim SerialNumbers() As TextBox = {txtEcm1SerialNumber, txtEcm2SerialNumber, txtEcm3SerialNumber, txtEcm4SerialNumber, txtEcm5SerialNumber, txtEcm6SerialNumber, txtEcm7SerialNumber, txtEcm8SerialNumber, txtEcm9SerialNumber, txtEcm10SerialNumber}
        Dim FirstChannels() As TextBox = {txtEcm1First, txtEcm2First, txtEcm3First, txtEcm4First, txtEcm5First, txtEcm6First, txtEcm7First, txtEcm8First, txtEcm9First, txtEcm10First}
        Dim LastChannels() As TextBox = {txtEcm1Last, txtEcm2Last, txtEcm3Last, txtEcm4Last, txtEcm5Last, txtEcm6Last, txtEcm7Last, txtEcm8Last, txtEcm9Last, txtEcm10Last}
        Dim PortEnableds() As CheckBox = {chkPort1Enabled, chkPort2Enabled, chkPort3Enabled, chkPort4Enabled, chkPort5Enabled}
        Dim PortTypes() As ComboBox = {cboPortType1, cboPortType2, cboPortType3, cboPortType4, cboPortType5}
        Dim PortNumbers() As TextBox = {txtPort1PortNumber, txtPort2PortNumber, txtPort3PortNumber, txtPort4PortNumber, txtPort5PortNumber}
        Dim PortOpenOnStartups() As CheckBox = {chkPort1OpenOnStartup, chkPort2OpenOnStartup, chkPort3OpenOnStartup, chkPort4OpenOnStartup, chkPort5OpenOnStartup}

        My.Settings.EcmSerialNumbers = String.Join(",", SerialNumbers.Select(Function(t) t.Text))
        My.Settings.EcmEnableds = String.Join(",", SerialNumbers.Select(Function(t) If(Val(t.Text) <> 0, "1", "0")))
        My.Settings.EcmFirstChannels = String.Join(",", FirstChannels.Select(Function(t) t.Text))
        My.Settings.EcmLastChannels = String.Join(",", LastChannels.Select(Function(t) t.Text))
        My.Settings.PortEnableds = String.Join(",", PortEnableds.Select(Function(c) If(c.Checked, "1", "0")))
        My.Settings.PortIsSerialPorts = String.Join(",", PortTypes.Select(Function(c) If(c.SelectedIndex = 0, "1", "0")))
        My.Settings.PortNumbers = String.Join(",", PortNumbers.Select(Function(t) t.Text))
        My.Settings.PortOpenOnStartups = String.Join(",", PortOpenOnStartups.Select(Function(c) If(c.Checked, "1", "0")))
        My.Settings.CsvOnStartup = chkStartCsvFile.Checked
        My.Settings.StartMinimized = chkStartMinimized.Checked
        My.Settings.EnableOnStartup = chkEnableBroadcastsOnStartup.Checked
        My.Settings.RemoteUdpPort = txtRemoteUdpPort.Text
        My.Settings.CsvPath = txtCsvPath.Text
        My.Settings.DebugOn = ChkDebugOn.Checked
        If radAll.Checked Then
            My.Settings.DebugLevel = 2
        ElseIf radMore.Checked Then
            My.Settings.DebugLevel = 1
        Else
            My.Settings.DebugLevel = 0
        End If
        My.Settings.Save()

        GetPortSettings()
        GetEcmSettings()
        M.UpdatePortsStatus()
        M.UpdateEcmStatus()

        ' As at start-up, a path shorter than two characters means the temp folder.
        CsvFileName = My.Settings.CsvPath
        If CsvFileName.Length < 2 Then CsvFileName = My.Computer.FileSystem.SpecialDirectories.Temp
        If CsvFileName.Substring(CsvFileName.Length - 1, 1) <> "\" Then CsvFileName = CsvFileName & "\"
        CsvFileName = CsvFileName & "tenEcmCsvLogger.csv"

        Me.Hide()
    End Sub
End Class
