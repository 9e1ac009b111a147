' Runs the main window of a server that takes packets from up to five ports, serial or TCP,
' matches each packet by its serial number to one of ten configured ECM/GEM processors, and shows
' counts in two grids. Setup waits for a one-shot timer, which builds shared state, loads
' comma-separated settings into the options form, optionally turns on UDP broadcast and CSV
' output, starts the queue timer and only then opens ports. Packets reach the form through a
' synchronized queue that tmrQ drains one item per tick into ProcessEcmPacket. ProcessEcmPacket
' either handles a one-byte status code or passes the record to the matching EcmPacketProcessor.
' Closing the window by hand only hides it to the notification area; ShutDown is what ends the
' process.
Imports System.Net.Sockets

Public Class frmMain
    ''' <summary>
    ''' Created once at startup and kept hidden; each Show reuses this instance, so its controls
    ''' keep the values loaded during startup.
    ''' </summary>
    Private OptionsForm As frmOptions
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setup waits for tmrStartup's first tick, so the form finishes loading before the heavy
        ' work starts.
        tmrStartup.Start()
    End Sub

    Private LongestLine As Integer = 0
    ''' <summary>
    ''' Scratch array, reused for each comma-separated setting parsed during startup.
    ''' </summary>
    Dim ss() As String
    ''' <summary>
    ''' Drives the blinking of lblDebugWarning in tmrQ_Tick; its cycle is traced there.
    ''' </summary>
    Friend DebugFlashCounter As Integer = 0

    Private Sub tmrStartup_Tick(sender As Object, e As EventArgs) Handles tmrStartup.Tick
        ' Stopped first so the startup work runs exactly once.
        tmrStartup.Stop()
        lblClosing.Hide()

        ' Emptied here, so each run logs every unknown serial number once more.
        UnknownSerialNumbers.Clear()

        Dim I As Integer
        ' M is the shared reference to this form, and ProcessEcmPacket reaches the port grid
        ' through it, so it must be set before any packet is processed.
        M = Me
        PacketQ = New Queue
        ' Every use of the queue goes through the synchronized wrapper, and tmrQ_Tick also locks
        ' its SyncRoot so that count and dequeue happen as one step.
        SyncPacketQ = Queue.Synchronized(PacketQ)

        DebugFn = My.Computer.FileSystem.SpecialDirectories.Desktop

        ' Adds a trailing backslash only when missing. For example, "C:\Users\x\Desktop" becomes
        ' "C:\Users\x\Desktop\tenLannovioServer.log".
        If DebugFn.Substring(DebugFn.Length - 1, 1) <> "\" Then DebugFn = DebugFn & "\"
        DebugFn = DebugFn & "tenLannovioServer.log"

        tenDebug("===============================================================", LogSeverity.Notices)
        tenLog("tenLannovioServer(" & Version() & ") Processing Started", True)

        ' Upgrade copies the user settings from the previously installed version; clearing and
        ' saving the flag keeps this from repeating on later starts.
        If My.Settings.TimeToUpgradeSettings = True Then
            My.Settings.Upgrade()
            My.Settings.TimeToUpgradeSettings = False
            My.Settings.Save()
            tenLog("New version detected.  Settings copied from older version", True)
        End If

        If My.Settings.DebugOn = True Then
            tenLog("Writing Debug Log to: " & modCommon.DebugFn, True)
        End If

        ' Adds ten ECM rows numbered 01 to 10. These rows must exist before UpdateEcmStatus
        ' indexes them.
        For I = 0 To 9
            Me.grdEcmData.Rows.Add()
            Me.grdEcmData.Rows(I).Cells(0).Value = Format(I + 1, "00")
            M.grdEcmData.Rows(I).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Next

        ' The grid selects a cell by default; clearing that selection keeps a row from showing a
        ' highlight.
        For Each objCell As DataGridViewCell In Me.grdEcmData.SelectedCells
            objCell.Selected = False
        Next

        For I = 0 To 4
            Me.grdPorts.Rows.Add()
            Me.grdPorts.Rows(I).Cells(0).Value = Format(I + 1, "00")
        Next

        For Each objCell As DataGridViewCell In Me.grdPorts.SelectedCells
            objCell.Selected = False
        Next

        ' Processors are created before GetPortSettings and before any Open call. IsOpen starts
        ' False, so ShutDown and the grid treat each port as closed until it is opened.
        For I = 0 To 4
            Ports(I).Processor = New PortProcessor(I)
            Ports(I).IsOpen = False
        Next

        GetPortSettings()

        'Declare ECM 
        For I = 0 To 9
            ' Each ECM gets its own processor, reset to a fresh state and indexed the same as its
            ' grid row.
            Ecms(I).Processor = New EcmPacketProcessor(I)
            Ecms(I).Processor.Reset()
        Next

        GetEcmSettings()

        OptionsForm = New frmOptions
        OptionsForm.Hide()

        OptionsForm.ChkDebugOn.Checked = My.Settings.DebugOn
        If My.Settings.DebugOn Then
            OptionsForm.pnlDebugLevel.Visible = True
        Else
            OptionsForm.pnlDebugLevel.Visible = False
        End If

        ' Levels 0, 1 and 2 map to the three radio buttons; any other value leaves all three
        ' unchecked.
        Select Case My.Settings.DebugLevel
            Case 0
                OptionsForm.radFew.Checked = True
            Case 1
                OptionsForm.radMore.Checked = True
            Case 2
                OptionsForm.radAll.Checked = True
        End Select


        ' Each of these settings is a comma-separated list read by position. ECM lists need at
        ' least ten entries and port lists need five, or the indexing of ss below throws.
        ss = My.Settings.EcmSerialNumbers.Split(",")

        OptionsForm.txtEcm1SerialNumber.Text = ss(0)
        OptionsForm.txtEcm2SerialNumber.Text = ss(1)
        OptionsForm.txtEcm3SerialNumber.Text = ss(2)
        OptionsForm.txtEcm4SerialNumber.Text = ss(3)
        OptionsForm.txtEcm5SerialNumber.Text = ss(4)

        OptionsForm.txtEcm6SerialNumber.Text = ss(5)
        OptionsForm.txtEcm7SerialNumber.Text = ss(6)
        OptionsForm.txtEcm8SerialNumber.Text = ss(7)
        OptionsForm.txtEcm9SerialNumber.Text = ss(8)
        OptionsForm.txtEcm10SerialNumber.Text = ss(9)

        ' A disabled ECM appears in the options form with serial number "0" in place of its stored
        ' number; only the exact text "1" counts as enabled.
        ss = My.Settings.EcmEnableds.Split(",")

        If ss(0) <> "1" Then OptionsForm.txtEcm1SerialNumber.Text = "0"
        If ss(1) <> "1" Then OptionsForm.txtEcm2SerialNumber.Text = "0"
        If ss(2) <> "1" Then OptionsForm.txtEcm3SerialNumber.Text = "0"
        If ss(3) <> "1" Then OptionsForm.txtEcm4SerialNumber.Text = "0"
        If ss(4) <> "1" Then OptionsForm.txtEcm5SerialNumber.Text = "0"

        If ss(5) <> "1" Then OptionsForm.txtEcm6SerialNumber.Text = "0"
        If ss(6) <> "1" Then OptionsForm.txtEcm7SerialNumber.Text = "0"
        If ss(7) <> "1" Then OptionsForm.txtEcm8SerialNumber.Text = "0"
        If ss(8) <> "1" Then OptionsForm.txtEcm9SerialNumber.Text = "0"
        If ss(9) <> "1" Then OptionsForm.txtEcm10SerialNumber.Text = "0"

        ss = My.Settings.EcmFirstChannels.Split(",")

        OptionsForm.txtEcm1First.Text = ss(0)
        OptionsForm.txtEcm2First.Text = ss(1)
        OptionsForm.txtEcm3First.Text = ss(2)
        OptionsForm.txtEcm4First.Text = ss(3)
        OptionsForm.txtEcm5First.Text = ss(4)

        OptionsForm.txtEcm6First.Text = ss(5)
        OptionsForm.txtEcm7First.Text = ss(6)
        OptionsForm.txtEcm8First.Text = ss(7)
        OptionsForm.txtEcm9First.Text = ss(8)
        OptionsForm.txtEcm10First.Text = ss(9)

        ss = My.Settings.EcmLastChannels.Split(",")

        OptionsForm.txtEcm1Last.Text = ss(0)
        OptionsForm.txtEcm2Last.Text = ss(1)
        OptionsForm.txtEcm3Last.Text = ss(2)
        OptionsForm.txtEcm4Last.Text = ss(3)
        OptionsForm.txtEcm5Last.Text = ss(4)

        OptionsForm.txtEcm6Last.Text = ss(5)
        OptionsForm.txtEcm7Last.Text = ss(6)
        OptionsForm.txtEcm8Last.Text = ss(7)
        OptionsForm.txtEcm9Last.Text = ss(8)
        OptionsForm.txtEcm10Last.Text = ss(9)

        ss = My.Settings.PortEnableds.Split(",")

        If ss(0) = "1" Then OptionsForm.chkPort1Enabled.Checked = True Else OptionsForm.chkPort1Enabled.Checked = False
        If ss(1) = "1" Then OptionsForm.chkPort2Enabled.Checked = True Else OptionsForm.chkPort2Enabled.Checked = False
        If ss(2) = "1" Then OptionsForm.chkPort3Enabled.Checked = True Else OptionsForm.chkPort3Enabled.Checked = False
        If ss(3) = "1" Then OptionsForm.chkPort4Enabled.Checked = True Else OptionsForm.chkPort4Enabled.Checked = False
        If ss(4) = "1" Then OptionsForm.chkPort5Enabled.Checked = True Else OptionsForm.chkPort5Enabled.Checked = False

        ss = My.Settings.PortIsSerialPorts.Split(",")

        ' "1" selects combo index 0, the serial (COM) type, and anything else selects index 1,
        ' TCP. This matches OpenOptionsForm and the labels in UpdatePortsStatus.
        If ss(0) = "1" Then OptionsForm.cboPortType1.SelectedIndex = 0 Else OptionsForm.cboPortType1.SelectedIndex = 1
        If ss(1) = "1" Then OptionsForm.cboPortType2.SelectedIndex = 0 Else OptionsForm.cboPortType2.SelectedIndex = 1
        If ss(2) = "1" Then OptionsForm.cboPortType3.SelectedIndex = 0 Else OptionsForm.cboPortType3.SelectedIndex = 1
        If ss(3) = "1" Then OptionsForm.cboPortType4.SelectedIndex = 0 Else OptionsForm.cboPortType4.SelectedIndex = 1
        If ss(4) = "1" Then OptionsForm.cboPortType5.SelectedIndex = 0 Else OptionsForm.cboPortType5.SelectedIndex = 1

        ss = My.Settings.PortNumbers.Split(",")

        OptionsForm.txtPort1PortNumber.Text = ss(0)
        OptionsForm.txtPort2PortNumber.Text = ss(1)
        OptionsForm.txtPort3PortNumber.Text = ss(2)
        OptionsForm.txtPort4PortNumber.Text = ss(3)
        OptionsForm.txtPort5PortNumber.Text = ss(4)

        ss = My.Settings.PortOpenOnStartups.Split(",")

        If ss(0) = "1" Then OptionsForm.chkPort1OpenOnStartup.Checked = True Else OptionsForm.chkPort1OpenOnStartup.Checked = False
        If ss(1) = "1" Then OptionsForm.chkPort2OpenOnStartup.Checked = True Else OptionsForm.chkPort2OpenOnStartup.Checked = False
        If ss(2) = "1" Then OptionsForm.chkPort3OpenOnStartup.Checked = True Else OptionsForm.chkPort3OpenOnStartup.Checked = False
        If ss(3) = "1" Then OptionsForm.chkPort4OpenOnStartup.Checked = True Else OptionsForm.chkPort4OpenOnStartup.Checked = False
        If ss(4) = "1" Then OptionsForm.chkPort5OpenOnStartup.Checked = True Else OptionsForm.chkPort5OpenOnStartup.Checked = False

        OptionsForm.chkStartCsvFile.Checked = My.Settings.CsvOnStartup
        OptionsForm.chkStartMinimized.Checked = My.Settings.StartMinimized
        OptionsForm.chkEnableBroadcastsOnStartup.Checked = My.Settings.EnableOnStartup
        OptionsForm.txtRemoteUdpPort.Text = My.Settings.RemoteUdpPort

        ' A path shorter than two characters, an empty setting included, falls back to the user's
        ' temporary folder.
        If My.Settings.CsvPath.Length < 2 Then
            OptionsForm.txtCsvPath.Text = My.Computer.FileSystem.SpecialDirectories.Temp
        Else
            OptionsForm.txtCsvPath.Text = My.Settings.CsvPath
        End If

        ' The CSV file name is fixed and only its folder comes from settings, with a backslash
        ' added when missing; for example, "D:\logs" gives "D:\logs\tenEcmCsvLogger.csv".
        CsvFileName = OptionsForm.txtCsvPath.Text
        If CsvFileName.Substring(CsvFileName.Length - 1, 1) <> "\" Then CsvFileName = CsvFileName & "\"
        CsvFileName = CsvFileName & "tenEcmCsvLogger.csv"

        ' The button captions are the on/off state that the click handlers read. Both features
        ' start off and are switched on only through EnableBroadcast and EnableCsvFile.
        btnEnableBroadcast.Text = "Enable Broadcasts"
        lblUdpPortMsg.Text = "Disabled"

        lblCsvFileMsg.Text = "Disabled"

        UpdatePortsStatus()
        UpdateEcmStatus()
        Me.Refresh()

        If My.Settings.EnableOnStartup Then
            EnableBroadcast()
        End If

        If My.Settings.CsvOnStartup Then
            EnableCsvFile()
        End If

        txtTotalPackets.Text = "0"
        txtQueueNow.Text = "0"
        txtQueueMax.Text = "0"
        txtWrittenCsv.Text = "0"
        txtWrittenUdp.Text = "0"

        ' From here on the queue is drained. Ports are opened only at the end, after the window
        ' state is settled.
        tmrQ.Start()

        If Not My.Settings.StartMinimized Then
            Me.Visible = True
        Else
            Me.Visible = False
            ' Starting minimized hides the window and leaves the tray icon as the way to restore
            ' it.
            NotifyIcon1.ShowBalloonTip(2000, "tenLannovioServer", "Active in Notification Area", ToolTipIcon.Info)

        End If

        Me.Refresh()

        For I = 0 To 4

            ' Ports are opened last, after the queue timer is running, so anything they queue gets
            ' drained.
            If Ports(I).OpenOnStartup = True Then
                Ports(I).Processor.Open()
            End If
        Next
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close made by the user, such as the window button or Alt+F4, is turned into
        ' hide-to-tray; closes for other reasons, such as Windows shutting down, go through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
            NotifyIcon1.ShowBalloonTip(2000, "tenLannovioServer", "Active in Notification Area", ToolTipIcon.Info)
        Else
            e.Cancel = False
        End If
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        ShutDown()
    End Sub

    ''' <summary>
    ''' Closes only the ports marked open and hides the tray icon so it does not linger. End then
    ''' stops the process at once without raising FormClosing.
    ''' </summary>
    Private Sub ShutDown()
        Dim I As Integer
        lblClosing.Show()
        For I = 0 To 4
            If Ports(I).IsOpen Then
                Ports(I).Processor.Close()
            End If
        Next

        NotifyIcon1.Visible = False
        End

    End Sub

    Private Sub mnuRestore_Click(sender As Object, e As EventArgs) Handles mnuRestore.Click
        Me.Visible = True
        Me.Refresh()
    End Sub

    Private Sub btnEnableBroadcast_Click(sender As Object, e As EventArgs) Handles btnEnableBroadcast.Click
        ' The caption is the state: it contains "Enable" while broadcasts are off, so changing the
        ' caption text changes how the toggle behaves.
        If btnEnableBroadcast.Text.Contains("Enable") Then
            EnableBroadcast()
        Else
            DisableBroadcast()
        End If
    End Sub

    ''' <summary>
    ''' Restarts the broadcast sequence at 1 and creates an unbound UdpClient. On failure the button
    ''' goes back to offering Enable. The port that gets logged is the options-form text, not a
    ''' parsed number.
    ''' </summary>
    Friend Sub EnableBroadcast()
        BroadcastSequenceNumber = 1

        Try
            aUdpClient = New UdpClient()
            btnEnableBroadcast.Text = "Disable Broadcasts"
            lblUdpPortMsg.Text = "Enabled"
            tenLog("UDP Broadcasts Enabled for Ports: " & OptionsForm.txtRemoteUdpPort.Text, True)
        Catch ex As Exception
            btnEnableBroadcast.Text = "Enable Broadcasts"
            lblUdpPortMsg.Text = "Enable Failed"
            tenLog("EnableBroadcast Exception: " & ex.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' If no client exists, Close throws a NullReferenceException; the catch then shows "Disable
    ''' Failed" and the button keeps offering Disable.
    ''' </summary>
    Friend Sub DisableBroadcast()
        Try
            aUdpClient.Close()
            aUdpClient = Nothing
            lblUdpPortMsg.Text = "Disabled"
            btnEnableBroadcast.Text = "Enable Broadcasts"
            tenLog("UDP Broadcasts Disabled", True)
        Catch ex As Exception
            lblUdpPortMsg.Text = "Disable Failed"
            btnEnableBroadcast.Text = "Disable Broadcasts"
            tenLog("EnableBroadcast Exception: " & ex.Message, True)
        End Try
    End Sub

    Function Version() As String
        Dim FileVersionInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        Return FileVersionInfo.FileMajorPart & "." & FileVersionInfo.FileMinorPart & "." & FileVersionInfo.FileBuildPart & "." & FileVersionInfo.FilePrivatePart
    End Function

    Private Sub mnuOptons_Click(sender As Object, e As EventArgs) Handles mnuOptons.Click
        OpenOptionsForm()
    End Sub

    Private Sub btnEnableCsvFile_Click(sender As Object, e As EventArgs) Handles btnEnableCsvFile.Click
        If btnEnableCsvFile.Text.Contains("Enable") Then
            EnableCsvFile()
        Else
            DisableCsvFile()
        End If
    End Sub

    ''' <summary>
    ''' Resets the CSV sequence to 0 (the broadcast sequence starts at 1) and flips the caption and
    ''' label; no file is opened here.
    ''' </summary>
    Friend Sub EnableCsvFile()
        CsvSequenceNumber = 0
        tenLog("CSV File Enabled: " & CsvFileName, True)
        btnEnableCsvFile.Text = "Disable CSV File"
        lblCsvFileMsg.Text = "Enabled"
    End Sub

    Friend Sub DisableCsvFile()
        tenLog("CSV File Disabled", True)
        btnEnableCsvFile.Text = "Enable CSV File"
        lblCsvFileMsg.Text = "Disabled"
    End Sub

    Private Sub NotifyIcon1_DoubleClick(sender As Object, e As EventArgs) Handles NotifyIcon1.DoubleClick
        Me.Visible = True
        Me.Refresh()
    End Sub

    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the log list 29 pixels narrower than the form as the form resizes.
        lstLog.Width = Me.Width - 29
    End Sub

    ''' <summary>
    ''' Handles at most one queued packet per tick, so throughput is capped at one packet per timer
    ''' interval. The timer restarts only after the work, so ticks cannot pile up behind a slow
    ''' packet.
    ''' </summary>
    Private Sub tmrQ_Tick(sender As Object, e As EventArgs) Handles tmrQ.Tick
        Dim NumInQueue As Integer = 0
        Dim EcmPacket As EcmData

        tmrQ.Stop()

        ' While debug level 2 is on, the counter steps 0, 2, …, 20 and then wraps to 0. The label
        ' is hidden only at 0, so it shows for ten ticks and vanishes for one.
        If My.Settings.DebugOn And My.Settings.DebugLevel = 2 Then
            If DebugFlashCounter = 0 Then
                lblDebugWarning.Hide()
            Else
                lblDebugWarning.Show()
            End If

            DebugFlashCounter += 2

            If DebugFlashCounter > 20 Then
                DebugFlashCounter = 0
            End If
        Else
            lblDebugWarning.Hide()
        End If


        ' Counting and dequeuing under SyncRoot makes them one step, so another holder of the lock
        ' cannot empty the queue between the check and the Dequeue.
        SyncLock SyncPacketQ.SyncRoot
            NumInQueue = SyncPacketQ.Count

            If NumInQueue > 0 Then

                EcmPacket = SyncPacketQ.Dequeue()
            End If

        End SyncLock


        ' EcmPacket is assigned only when something was queued, so it is used only under the same
        ' test.
        If NumInQueue > 0 Then
            ProcessEcmPacket(EcmPacket.Packet, EcmPacket.NumberOfBytes, EcmPacket.EcmMode, EcmPacket.PortNumber)
        End If

        ' The peak records the backlog seen before this tick's dequeue; for example, three queued
        ' packets record 3 even though one of them is handled now.
        If NumInQueue > MaxQueueSize Then
            MaxQueueSize = NumInQueue
        End If

        txtQueueMax.Text = MaxQueueSize.ToString
        txtQueueNow.Text = NumInQueue.ToString
        txtTotalPackets.Text = Format(PacketsProcessed, "#,0")

        tmrQ.Start()

    End Sub

    ''' <summary>
    ''' Two kinds of input arrive here: one-byte status codes and full records. Codes 0, 1, 2 and 6
    ''' add one to the port's error count, codes 3 and 4 only log, and any other code is dropped
    ''' silently. Each one-byte code returns after refreshing the port grid and is not counted in
    ''' PacketsProcessed.
    ''' </summary>
    Friend Sub ProcessEcmPacket(theRecord() As Byte, NumOfBytes As Integer, EcmMode As Integer, pPortNumber As Integer)
        'Raised 1st  from tmr.Timer
        Dim ParseEcm As Integer
        Dim ParseSerCnt As Long


        If NumOfBytes = 1 Then
            Select Case theRecord(0)
                Case 0
                    tenDebug("Bad Checksum from Port " & pPortNumber + 1, LogSeverity.Notices)
                    Ports(pPortNumber).Errors += 1
                Case 1
                    tenDebug("FF Record Trailer Missing from Port " & pPortNumber + 1, LogSeverity.Notices)
                    Ports(pPortNumber).Errors += 1
                Case 2
                    tenDebug("FE Record Trailer Missing from Port " & pPortNumber + 1, LogSeverity.Notices)
                    Ports(pPortNumber).Errors += 1
                Case 3
                    UpdatePortsStatus()
                    tenLog("Port " & pPortNumber + 1 & " Connecting", True)
                Case 4
                    UpdatePortsStatus()
                    tenLog("Port " & pPortNumber + 1 & " Ethernet Connected", True)
                Case 6
                    tenLog("Port " & pPortNumber + 1 & " Ethernet Timeout, reconnecting ...", True)
                    Ports(pPortNumber).Errors += 1
                Case Else
                    'unknown packet.. ignore
            End Select

            UpdatePortsStatus()

            Exit Sub
        End If


        ' The serial number sits in a different place for each mode. Modes 1 and 3 store it low
        ' byte first at 29 and 30; mode 5 stores it high byte first at 485 and 486. For example,
        ' byte 29 = 0x34 and byte 30 = 0x12 give 0x1234 = 4660. Any other mode leaves it at 0.
        Select Case EcmMode
            Case 1, 3 ' one binary ECM or GEM-ST 
                ParseSerCnt = CInt(theRecord(30)) * 256 + CInt(theRecord(29))
            Case 5 'Ether GEM
                ParseSerCnt = CInt(theRecord(485)) * 256 + CInt(theRecord(486))
        End Select

        Dim foundit As Boolean
        foundit = False

        ' Takes the first enabled ECM whose serial number matches. Exit For leaves ParseEcm on
        ' that index, which the call below relies on. A disabled ECM never matches, even with the
        ' right serial number.
        For ParseEcm = 0 To 9
            If Ecms(ParseEcm).Enabled = True And ParseSerCnt = Ecms(ParseEcm).SerialNumber Then
                foundit = True
                Exit For
            End If
        Next

        If foundit = True Then
            Ecms(ParseEcm).Processor.ProcessPacket(theRecord, NumOfBytes, EcmMode, pPortNumber)
        Else
            'THIS ALSO CHECKS TO MAKE SURE WE DONT LOG THE SAME UNKNOWN SERIAL NUMBER MULTIPLE TIMES
            If Not UnknownSerialNumbers.Contains(ParseSerCnt) Then
                tenLog("Received Unexpected Packet on Port " & pPortNumber + 1 & " from ECM/GEM with Serial Number: " & ParseSerCnt.ToString, True)
                UnknownSerialNumbers.Add(ParseSerCnt)
            End If
        End If

        ' Counted whether or not an ECM accepted the packet.
        PacketsProcessed += 1

        UpdatePortsStatus()

        ' Highlights the port that delivered this packet. Columns 0–4 of every row turn white,
        ' including rows UpdatePortsStatus just greyed as disabled, and then the source row turns
        ' yellow. Column 5, the Open/Close cell, keeps its style.
        For PortRow As Integer = 0 To 4
            For ColIndex As Integer = 0 To 4
                M.grdPorts.Rows(PortRow).Cells(ColIndex).Style.BackColor = Color.White
            Next
        Next

        For ColIndex As Integer = 0 To 4
            M.grdPorts.Rows(pPortNumber).Cells(ColIndex).Style.BackColor = Color.Yellow
        Next


    End Sub

    ''' <summary>
    ''' Rewrites all five port rows from Ports. Column 1 gets the state, column 5 the action a click
    ''' will take, column 2 the type and number (e.g. "COM3" or "TCP 5000"), and columns 3 and 4 the
    ''' packet and error counts with group separators, e.g. 12345 as "12,345".
    ''' </summary>
    Friend Sub UpdatePortsStatus()
        Dim PortType As String
        Dim I As Integer = 0
        Dim J As Integer


        While I < 5
            If Not Ports(I).Enabled Then
                Me.grdPorts.Rows(I).Cells(1).Value = "Disabled"
                Me.grdPorts.Rows(I).Cells(5).Value = ""
            Else
                If Ports(I).IsOpen Then
                    Me.grdPorts.Rows(I).Cells(1).Value = "Open"
                    Me.grdPorts.Rows(I).Cells(5).Value = "Close"
                Else
                    Me.grdPorts.Rows(I).Cells(1).Value = "Closed"
                    Me.grdPorts.Rows(I).Cells(5).Value = "Open"
                End If
            End If


            ' Disabled ports are greyed and enabled ones are reset to black on white, which also
            ' clears the yellow highlight ProcessEcmPacket placed on the last active row.
            For J = 0 To 4
                If Ports(I).Enabled Then
                    M.grdPorts.Rows(I).Cells(J).Style.BackColor = Color.White
                    M.grdPorts.Rows(I).Cells(J).Style.ForeColor = Color.Black
                Else
                    M.grdPorts.Rows(I).Cells(J).Style.BackColor = Color.LightGray
                    M.grdPorts.Rows(I).Cells(J).Style.ForeColor = Color.Gray
                End If
            Next
            If Ports(I).IsSerialPort Then
                PortType = "COM"
            Else
                PortType = "TCP "
            End If
            Me.grdPorts.Rows(I).Cells(2).Value = PortType & Ports(I).PortNumber.ToString.Trim
            Me.grdPorts.Rows(I).Cells(3).Value = Format(Ports(I).Packets, "#,0")
            Me.grdPorts.Rows(I).Cells(4).Value = Format(Ports(I).Errors, "#,0")

            I += 1
        End While
    End Sub

    ''' <summary>
    ''' Refreshes only the serial-number and packet columns of the ten ECM rows; the other columns
    ''' are not touched here.
    ''' </summary>
    Friend Sub UpdateEcmStatus()
        Dim I As Integer = 0

        While I < 10
            Me.grdEcmData.Rows(I).Cells(1).Value = Ecms(I).SerialNumber.ToString.Trim
            Me.grdEcmData.Rows(I).Cells(3).Value = Ecms(I).Packets.ToString.Trim
            I += 1
        End While
    End Sub
    Private Sub btnSetup_Click(sender As Object, e As EventArgs) Handles btnSetup.Click
        OpenOptionsForm()
    End Sub

    ''' <summary>
    ''' Fills the port fields from the live Ports values, not from settings, so the form shows what
    ''' is in effect; the ECM fields keep whatever they last held. The shared form is shown again,
    ''' not a new one.
    ''' </summary>
    Friend Sub OpenOptionsForm()
        OptionsForm.chkPort1Enabled.Checked = Ports(0).Enabled
        OptionsForm.chkPort2Enabled.Checked = Ports(1).Enabled
        OptionsForm.chkPort3Enabled.Checked = Ports(2).Enabled
        OptionsForm.chkPort4Enabled.Checked = Ports(3).Enabled
        OptionsForm.chkPort5Enabled.Checked = Ports(4).Enabled

        If Ports(0).IsSerialPort Then
            OptionsForm.cboPortType1.SelectedIndex = 0
        Else
            OptionsForm.cboPortType1.SelectedIndex = 1
        End If

        If Ports(1).IsSerialPort Then
            OptionsForm.cboPortType2.SelectedIndex = 0
        Else
            OptionsForm.cboPortType2.SelectedIndex = 1
        End If

        If Ports(2).IsSerialPort Then
            OptionsForm.cboPortType3.SelectedIndex = 0
        Else
            OptionsForm.cboPortType3.SelectedIndex = 1
        End If

        If Ports(3).IsSerialPort Then
            OptionsForm.cboPortType4.SelectedIndex = 0
        Else
            OptionsForm.cboPortType4.SelectedIndex = 1
        End If

        If Ports(4).IsSerialPort Then
            OptionsForm.cboPortType5.SelectedIndex = 0
        Else
            OptionsForm.cboPortType5.SelectedIndex = 1
        End If

        OptionsForm.txtPort1PortNumber.Text = Ports(0).PortNumber.ToString.Trim
        OptionsForm.txtPort2PortNumber.Text = Ports(1).PortNumber.ToString.Trim
        OptionsForm.txtPort3PortNumber.Text = Ports(2).PortNumber.ToString.Trim
        OptionsForm.txtPort4PortNumber.Text = Ports(3).PortNumber.ToString.Trim
        OptionsForm.txtPort5PortNumber.Text = Ports(4).PortNumber.ToString.Trim

        OptionsForm.Show()
    End Sub

    ''' <summary>
    ''' Only column 5 of a data row acts; clicks on the header (row -1) or on other columns beep. A
    ''' click toggles an enabled port between open and closed, a disabled port just beeps, and the
    ''' selection is cleared in either case.
    ''' </summary>
    Private Sub grdPorts_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdPorts.CellClick
        Dim PortIndex As Integer

        If e.ColumnIndex <> 5 OrElse e.RowIndex < 0 Then
            Beep()
            Exit Sub
        End If

        PortIndex = e.RowIndex

        If Ports(PortIndex).Enabled = True Then

            If Ports(PortIndex).IsOpen = True Then
                Ports(PortIndex).Processor.Close()
            Else
                Ports(PortIndex).Processor.Open()
            End If

            UpdatePortsStatus()
        Else
            Beep()
        End If

        For Each objCell As DataGridViewCell In Me.grdPorts.SelectedCells
            objCell.Selected = False
        Next
    End Sub
End Class
