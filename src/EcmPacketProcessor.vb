' Decodes fixed-layout binary meter packets into cumulative watt-second counters and turns the
' change since the previous packet into average watts. Each result is written as one
' comma-separated record, sent over UDP, appended to a CSV file, or both. Each processor keeps the
' previous packet's seconds counter and channel counters. ProcessPacket compares new values
' against them, uses CounterGrowth to handle counter wrap-around, and then overwrites them. Reset,
' which the constructor calls, clears that state, so the next packet only sets a baseline and no
' record is emitted. EcmData holds a private copy of a received packet with its mode and port.
Imports System.Net
Imports System.IO
Imports System.Text


''' <summary>
''' One instance per configured device, indexed by EcmNumber into Ecms and into the rows of the
''' grid.
''' </summary>
Public Class EcmPacketProcessor
    ''' <summary>
    ''' Zero means "no baseline yet". While it is zero, a packet only stores its counters and
    ''' produces no watts or record.
    ''' </summary>
    Private PrevEcmSeconds As Double = 0
    Private PrevCh1AccumWattSecs As Double = 0
    Private PrevCh2AccumWattSecs As Double = 0
    ''' <summary>
    ''' Polar counters from the two main channels in modes 1 and 3. Their deltas give the polar
    ''' watts fields.
    ''' </summary>
    Private PrevCh1AccumWattSecsPolar As Double = 0
    Private PrevCh2AccumWattSecsPolar As Double = 0
    Private PrevAux1AccumWattSecs As Double = 0
    Private PrevAux2AccumWattSecs As Double = 0
    Private PrevAux3AccumWattSecs As Double = 0
    Private PrevAux4AccumWattSecs As Double = 0
    Private PrevAux5AccumWattSecs As Double = 0
    ''' <summary>
    ''' Holds the low three bits of byte 31 from the latest mode 1 or 3 packet. Reset sets it back
    ''' to zero.
    ''' </summary>
    Private ResetEcmCounter As Integer = 0
    ''' <summary>
    ''' Slots 0 to 59 hold one baseline per mode 5 channel. After each packet only the first
    ''' vNumOfChannels slots are refreshed; the rest keep their previous values, which are zero
    ''' after Reset.
    ''' </summary>
    Private PrevGemChannels(59) As Double
    Private PrevGemPolarChannels(59) As Double

    Public Property EcmNumber As Integer

    ''' <summary>
    ''' EcmNumber must be assigned before Reset, because Reset uses it to index the grid row and the
    ''' Ecms entry.
    ''' </summary>
    Public Sub New(ByVal pEcmNumber As Integer)
        EcmNumber = pEcmNumber
        Reset()
    End Sub

    ''' <summary>
    ''' Clears every baseline so the next packet is treated as the first one. It also blanks this
    ''' device's interval and packet-count cells and zeroes its packet count. Row EcmNumber must
    ''' already exist in the grid.
    ''' </summary>
    Public Sub Reset()
        PrevEcmSeconds = 0
        PrevCh1AccumWattSecs = 0
        PrevCh2AccumWattSecs = 0
        PrevCh1AccumWattSecsPolar = 0
        PrevCh2AccumWattSecsPolar = 0
        PrevAux1AccumWattSecs = 0
        PrevAux2AccumWattSecs = 0
        PrevAux3AccumWattSecs = 0
        PrevAux4AccumWattSecs = 0
        PrevAux5AccumWattSecs = 0
        ResetEcmCounter = 0
        For i As Integer = 0 To 59
            PrevGemChannels(i) = 0
            PrevGemPolarChannels(i) = 0
        Next
        ' Cells 2 and 3 show the last interval and the packet count, which ProcessPacket fills in
        ' again once a record is produced.
        For i As Integer = 2 To 3
            M.grdEcmData.Rows(EcmNumber).Cells(i).Value = " "
        Next
        Ecms(EcmNumber).Packets = 0

    End Sub

    ''' <summary>
    ''' The byte layout depends on EcmMode. Modes 1 and 3 share a layout, and mode 3 adds five
    ''' auxiliary counters and a voltage. Mode 5 holds 60 channels. NumOfBytes is only passed to the
    ''' display, and offsets are read without checking it. The record must therefore be at least 40
    ''' bytes for mode 1, 62 for mode 3 and 616 for mode 5.
    ''' </summary>
    Public Sub ProcessPacket(ByVal theRecord() As Byte, ByVal NumOfBytes As Integer, ByVal EcmMode As Integer,
                             ByVal pPortNumber As Integer)
        Dim s As String
        Dim vAux1WattSecs As Double
        Dim vAux1Watts As Double
        Dim vAux2WattSecs As Double
        Dim vAux2Watts As Double
        Dim vAux3WattSecs As Double
        Dim vAux3Watts As Double
        Dim vAux4WattSecs As Double
        Dim vAux4Watts As Double
        Dim vAux5WattSecs As Double
        Dim vAux5Watts As Double
        Dim vChan1WattSecs As Double
        Dim vChan1WattSecsP As Double
        Dim vChan1Watts As Double
        Dim vChan1WattsP As Double
        Dim vChan2WattSecs As Double
        Dim vChan2WattSecsP As Double
        Dim vChan2Watts As Double
        Dim vChan2WattsP As Double
        Dim vCurrentSeconds As Double
        Dim vGemWatts() As Double
        Dim vGemWattsP() As Double

        ' One entry per possible mode 5 channel. Modes 1 and 3 leave these arrays unused.
        Dim vGemWattSecs(59) As Double
        Dim vGemWattSecsP(59) As Double

        vGemWatts = New Double(59) {}
        vGemWattsP = New Double(59) {}

        Dim vCurrent As Double
        Dim vCurrent2 As Double

        Dim vVoltage As Double
        Dim vIntervalSeconds As Double
        ' Watt fields are written with two decimals, while counter fields use "0" and are rounded
        ' to whole numbers.
        Dim vField As String = "0.00"

        ' The packet is displayed before any validation, so packets rejected below are still
        ' shown.
        DisplayReceivedLine(theRecord, NumOfBytes, pPortNumber, EcmNumber)
        ' Channel count comes from configuration, not from the packet. For example, FirstChannel 1
        ' and LastChannel 7 give 7.
        Dim vNumOfChannels As Integer = Ecms(EcmNumber).LastChannel - Ecms(EcmNumber).FirstChannel + 1
        Select Case EcmMode
            Case 1, 3
                ' Valid counts are 1 to 7: two main channels plus five auxiliary ones. A rejected
                ' packet leaves every baseline and the port packet count unchanged.
                If (vNumOfChannels > 7) Or (vNumOfChannels < 1) Then
                    tenLog("ECM Number " & (EcmNumber + 1).ToString() & " Channel Definition Invalid for ECM-1220 or ECM-1240", True)
                    tenDebug("     Number of Channels greater than 7 or less than 1", LogSeverity.Notices)
                    tenDebug("     FirstChannel=" & Ecms(EcmNumber).FirstChannel.ToString() & "    LastChannel=" & CStr(Ecms(EcmNumber).LastChannel), LogSeverity.Notices)
                Else
                    ' Bytes 3 and 4 are read high byte first, unlike the other fields, and scaled
                    ' by 0.1. For example, 4 and 176 give 1200, which becomes 120.0.
                    Dim wattHourScaleVolts As Double = CInt(theRecord(3)) * 256 + CInt(theRecord(4))
                    wattHourScaleVolts *= 0.1
                    Me.ResetEcmCounter = theRecord(31) And 7
                    Dim AmpHours As Long = CInt(theRecord(30)) * 256 + CInt(theRecord(29))
                    Dim AmpHoursCh2 As Long = theRecord(32)
                    ' Little-endian hundredths. For example, byte 33 = 232 and byte 34 = 3 give
                    ' 3*256+232 = 1000, which becomes 10.00.
                    vCurrent = (CInt(theRecord(34)) * 256 + CInt(theRecord(33))) * 0.01
                    vCurrent2 = (CInt(theRecord(36)) * 256 + CInt(theRecord(35))) * 0.01
                    ' Three-byte little-endian seconds counter, low byte at 37. Because it is
                    ' three bytes wide, its wrap-around is handled with width 3 below.
                    vCurrentSeconds = CInt(theRecord(39)) * 256 * 256 + CInt(theRecord(38)) * 256 + CInt(theRecord(37))
                    ' Five-byte little-endian counters, built in Double because 40 bits do not fit
                    ' an Integer. For example, byte 5 = 16 and byte 6 = 1 give 256+16 = 272.
                    vChan1WattSecs = CDbl(theRecord(9)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(8)) * 256.0R * 256 * 256 + CDbl(theRecord(7)) * 256.0R * 256 + CDbl(theRecord(6)) * 256.0R + CDbl(theRecord(5))
                    vChan2WattSecs = CDbl(theRecord(14)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(13)) * 256.0R * 256 * 256 + CDbl(theRecord(12)) * 256.0R * 256 + CDbl(theRecord(11)) * 256.0R + CDbl(theRecord(10))
                    vChan1WattSecsP = CDbl(theRecord(19)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(18)) * 256.0R * 256 * 256 + CDbl(theRecord(17)) * 256.0R * 256 + CDbl(theRecord(16)) * 256.0R + CDbl(theRecord(15))
                    vChan2WattSecsP = CDbl(theRecord(24)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(23)) * 256.0R * 256 * 256 + CDbl(theRecord(22)) * 256.0R * 256 + CDbl(theRecord(21)) * 256.0R + CDbl(theRecord(20))
                    ' Mode 3 adds four-byte auxiliary counters at bytes 40 to 59 and a voltage in
                    ' hundredths at bytes 60 and 61. Mode 1 sets them to zero, so their deltas and
                    ' baselines stay zero.
                    If EcmMode = 3 Then
                        vAux1WattSecs = CDbl(theRecord(43)) * 256.0R * 256 * 256 + CDbl(theRecord(42)) * 256.0R * 256 + CDbl(theRecord(41)) * 256.0R + CDbl(theRecord(40))
                        vAux2WattSecs = CDbl(theRecord(47)) * 256.0R * 256 * 256 + CDbl(theRecord(46)) * 256.0R * 256 + CDbl(theRecord(45)) * 256.0R + CDbl(theRecord(44))
                        vAux3WattSecs = CDbl(theRecord(51)) * 256.0R * 256 * 256 + CDbl(theRecord(50)) * 256.0R * 256 + CDbl(theRecord(49)) * 256.0R + CDbl(theRecord(48))
                        vAux4WattSecs = CDbl(theRecord(55)) * 256.0R * 256 * 256 + CDbl(theRecord(54)) * 256.0R * 256 + CDbl(theRecord(53)) * 256.0R + CDbl(theRecord(52))
                        vAux5WattSecs = CDbl(theRecord(59)) * 256.0R * 256 * 256 + CDbl(theRecord(58)) * 256.0R * 256 + CDbl(theRecord(57)) * 256.0R + CDbl(theRecord(56))
                        vVoltage = CInt(theRecord(61)) * 256 + CInt(theRecord(60))
                        vVoltage = vVoltage * 0.01
                    Else
                        vAux1WattSecs = 0
                        vAux2WattSecs = 0
                        vAux3WattSecs = 0
                        vAux4WattSecs = 0
                        vAux5WattSecs = 0
                        vVoltage = 0
                    End If
                    If PrevEcmSeconds > 0 Then

                        ' This is a bit of a hack.  If we are initializing a GEM that post processes the data (ECM-1220,
                        ' then the ECM package may try to send a packet with a sample count of zero.  The assumption below is
                        ' if we get two packets with the same second count that is skewed, log this and just ignore the reading
                        ' by setting the seconds to 1.  Otherwise, a divide by zero error will occur and cause the C4POs to crash.
                        vIntervalSeconds = CounterGrowth(vCurrentSeconds, PrevEcmSeconds, 3, "Seconds")
                        If vIntervalSeconds < 1 Then
                            tenLog("Invalid Seconds calculated= " & vIntervalSeconds.ToString(), True)
                            tenLog("  Seconds=" & vCurrentSeconds.ToString() & "  PrevEcmSeconds=" & PrevEcmSeconds.ToString() & "  Ecm=" & (EcmNumber + 1).ToString(), True)
                            vIntervalSeconds = 1
                        End If


                        ' Average watts is the counter growth divided by elapsed seconds. For
                        ' example, a previous count of 1,000,000, a current count of 1,003,000 and
                        ' a 10-second interval give 300.00.
                        vChan1Watts = CounterGrowth(vChan1WattSecs, PrevCh1AccumWattSecs, 5, "Ch1") / vIntervalSeconds
                        vChan2Watts = CounterGrowth(vChan2WattSecs, PrevCh2AccumWattSecs, 5, "Ch2") / vIntervalSeconds
                        vChan1WattsP = CounterGrowth(vChan1WattSecsP, PrevCh1AccumWattSecsPolar, 5, "Ch1Polar") / vIntervalSeconds
                        vChan2WattsP = CounterGrowth(vChan2WattSecsP, PrevCh2AccumWattSecsPolar, 5, "Ch2Polar") / vIntervalSeconds
                        vAux1Watts = CounterGrowth(vAux1WattSecs, PrevAux1AccumWattSecs, 4, "Aux1") / vIntervalSeconds
                        vAux2Watts = CounterGrowth(vAux2WattSecs, PrevAux2AccumWattSecs, 4, "Aux2") / vIntervalSeconds
                        vAux3Watts = CounterGrowth(vAux3WattSecs, PrevAux3AccumWattSecs, 4, "Aux3") / vIntervalSeconds
                        vAux4Watts = CounterGrowth(vAux4WattSecs, PrevAux4AccumWattSecs, 4, "Aux4") / vIntervalSeconds
                        vAux5Watts = CounterGrowth(vAux5WattSecs, PrevAux5AccumWattSecs, 4, "Aux5") / vIntervalSeconds

                        ' The check runs before formatting, so the largest number ever emitted is
                        ' 999991 before the count restarts at 1.
                        If BroadcastSequenceNumber > 999990 Then
                            BroadcastSequenceNumber = 1
                        End If

                        ' Record layout: 37, sequence, local timestamp, first channel, last
                        ' channel, seconds counter and interval. Each channel then adds four
                        ' fields: counter, watts, polar counter and polar watts. Auxiliary
                        ' channels have no polar data, so they contribute "0,0".
                        s = "37,"
                        s &= Format(BroadcastSequenceNumber, "0") & ","
                        s &= Format(Now, "MMddyyyyHHmmss") & ","
                        s &= Format(Ecms(EcmNumber).FirstChannel, "0") & ","
                        s &= Format(Ecms(EcmNumber).LastChannel, "0") & ","
                        s &= Format(vCurrentSeconds, "0") & ","
                        s &= Format(vIntervalSeconds, "0") & ","

                        s &= Format(vChan1WattSecs, "0") & ","
                        s &= Format(vChan1Watts, vField) & ","
                        s &= Format(vChan1WattSecsP, "0") & ","
                        s &= Format(vChan1WattsP, vField) & ","

                        ' Groups are appended only up to the configured count. For example, three
                        ' channels give Ch1, Ch2 and Aux1, and the Aux2 to Aux5 values are
                        ' dropped.
                        If vNumOfChannels > 1 Then
                            s &= Format(vChan2WattSecs, "0") & ","
                            s &= Format(vChan2Watts, vField) & ","
                            s &= Format(vChan2WattSecsP, "0") & ","
                            s &= Format(vChan2WattsP, vField) & ","
                        End If

                        If vNumOfChannels > 2 Then
                            s &= Format(vAux1WattSecs, "0") & ","
                            s &= Format(vAux1Watts, vField) & ","
                            s &= "0,0,"
                        End If

                        If vNumOfChannels > 3 Then
                            s &= Format(vAux2WattSecs, "0") & ","
                            s &= Format(vAux2Watts, vField) & ","
                            s &= "0,0,"
                        End If

                        If vNumOfChannels > 4 Then
                            s &= Format(vAux3WattSecs, "0") & ","
                            s &= Format(vAux3Watts, vField) & ","
                            s &= "0,0,"
                        End If

                        If vNumOfChannels > 5 Then
                            s &= Format(vAux4WattSecs, "0") & ","
                            s &= Format(vAux4Watts, vField) & ","
                            s &= "0,0,"
                        End If

                        If vNumOfChannels > 6 Then
                            s &= Format(vAux5WattSecs, "0") & ","
                            s &= Format(vAux5Watts, vField) & ","
                            s &= "0,0"
                        End If


                        ' Removes the trailing comma left by the last group. With seven channels
                        ' the final group already ends in "0,0" and nothing is removed.
                        If s.Substring(s.Length - 1, 1) = "," Then
                            s = s.Substring(0, s.Length - 1)
                        End If

                        ' Sending happens only while the button caption lacks "Enable". The
                        ' sequence number is incremented after s was built, so the record carries
                        ' the pre-increment value.
                        If M.btnEnableBroadcast.Text.Contains("Enable") = False Then

                            BroadcastSequenceNumber = BroadcastSequenceNumber + 1

                            SendBroadcast(s)
                        End If

                        ' The CSV line is the broadcast record prefixed with the local time text.
                        If M.btnEnableCsvFile.Text.Contains("Enable") = False Then

                            CsvSequenceNumber = CsvSequenceNumber + 1

                            Me.WriteCsvPacket(Now.ToString & "," & s)
                        End If

                        ' The counters are refreshed on every emitted record, even when
                        ' broadcasting or CSV writing is switched off.
                        M.txtWrittenUdp.Text = Format(BroadcastSequenceNumber, "#,0.")
                        M.txtWrittenCsv.Text = Format(CsvSequenceNumber, "#,0.")

                        M.grdEcmData.Rows(EcmNumber).Cells(2).Value = Format(vIntervalSeconds, "#,0.")

                        Ecms(EcmNumber).Packets = Ecms(EcmNumber).Packets + 1
                        M.grdEcmData.Rows(EcmNumber).Cells(3).Value = Format(Ecms(EcmNumber).Packets, "#,0")

                        M.grdEcmData.Rows(EcmNumber).Cells(0).Value = Format(EcmNumber + 1, "00") & " (" & Format(pPortNumber + 1, "00") & ")"
                    End If


                    ' Clears the highlight on the first 10 rows and then marks this device's row.
                    ' The grid must have at least 10 rows and EcmNumber must be one of them.
                    For i As Integer = 0 To 9
                        For j As Integer = 0 To 3
                            M.grdEcmData.Rows(i).Cells(j).Style.BackColor = Color.White
                        Next
                    Next

                    For i = 0 To 3
                        M.grdEcmData.Rows(EcmNumber).Cells(i).Style.BackColor = Color.Yellow
                    Next


                    ' Baselines are stored even for the first packet, which is how that packet
                    ' seeds the next calculation.
                    PrevEcmSeconds = vCurrentSeconds
                    PrevCh1AccumWattSecs = vChan1WattSecs
                    PrevCh2AccumWattSecs = vChan2WattSecs
                    PrevCh1AccumWattSecsPolar = vChan1WattSecsP
                    PrevCh2AccumWattSecsPolar = vChan2WattSecsP
                    PrevAux1AccumWattSecs = vAux1WattSecs
                    PrevAux2AccumWattSecs = vAux2WattSecs
                    PrevAux3AccumWattSecs = vAux3WattSecs
                    PrevAux4AccumWattSecs = vAux4WattSecs
                    PrevAux5AccumWattSecs = vAux5WattSecs
                    ' Counts every accepted packet on the port, including baseline-only packets.
                    Ports(pPortNumber).Packets += 1
                End If
            Case 5
                ' Mode 5 allows 1 to 60 channels.
                If (vNumOfChannels > 60) Or (vNumOfChannels < 1) Then
                    tenLog("ECM Number " & (EcmNumber + 1).ToString & " Channel Definition Invalid for GEM", True)
                    tenDebug("     Number of Channels greater than 60 or less than 1", LogSeverity.Notices)
                    tenDebug("     FirstChannel=" & Ecms(EcmNumber).FirstChannel.ToString() & "    LastChannel=" & CStr(Ecms(EcmNumber).LastChannel), LogSeverity.Notices)
                Else
                    ' Process Time & Date
                    vCurrentSeconds = CInt(theRecord(587)) * 256 * 256 + CInt(theRecord(586)) * 256 + CInt(theRecord(585))

                    ' Channels 0 to 47 are five-byte counters starting at byte 5 with a stride of
                    ' 5; channel 2, for example, uses bytes 15 to 19. Their polar counters follow
                    ' the same stride from byte 245. Channels 48 to 51 are three-byte counters
                    ' from byte 588 with a stride of 3. Channels 52 to 59 are two-byte values from
                    ' byte 600, ending at byte 615.
                    For i As Integer = 0 To 59
                        Select Case i
                            Case 0 To 47
                                vGemWattSecs(i) = (CDbl(theRecord(9 + i * 5)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(8 + i * 5)) * 256.0R * 256 * 256 + CDbl(theRecord(7 + i * 5)) * 256.0R * 256 _
                                                + CDbl(theRecord(6 + i * 5)) * 256.0R + CDbl(theRecord(5 + i * 5)))
                                vGemWattSecsP(i) = (CDbl(theRecord(249 + i * 5)) * 256.0R * 256 * 256 * 256 + CDbl(theRecord(248 + i * 5)) * 256.0R * 256 * 256 + CDbl(theRecord(247 + i * 5)) * 256.0R * 256 _
                                                  + CDbl(theRecord(246 + i * 5)) * 256.0R + CDbl(theRecord(245 + i * 5)))
                            ' These channels carry no polar data, so their polar entries are zero.
                            Case 48 To 51
                                vGemWattSecs(i) = (CDbl(theRecord(590 + (i - 48) * 3)) * 256.0R * 256 + CDbl(theRecord(589 + (i - 48) * 3)) * 256 + CDbl(theRecord(588 + (i - 48) * 3)))
                                vGemWattSecsP(i) = 0
                            Case 52 To 59
                                vGemWattSecs(i) = CDbl(theRecord(601 + (i - 52) * 2)) * 256 + CDbl(theRecord(600 + (i - 52) * 2))
                                vGemWattSecsP(i) = 0
                        End Select
                    Next
                    If PrevEcmSeconds > 0 Then

                        ' This is a bit of a hack.  If we are initializing a GEM that post processes the data (ECM-1220,
                        ' then the ECM package may try to send a packet with a sample count of zero.  The assumption below is
                        ' if we get two packets with the same second count that is skewed, log this and just ignore the reading
                        ' by setting the seconds to 1.  Otherwise, a divide by zero error will occur and cause the C4POs to crash.
                        vIntervalSeconds = CounterGrowth(vCurrentSeconds, PrevEcmSeconds, 3, "Seconds")
                        If vIntervalSeconds < 1 Then
                            tenLog("Invalid Seconds calculated= " & vIntervalSeconds.ToString(), True)
                            tenLog("  Seconds=" & vCurrentSeconds.ToString() & "  PrevEcmSeconds=" & PrevEcmSeconds.ToString() & "  Ecm=" & (EcmNumber + 1).ToString(), True)
                            vIntervalSeconds = 1
                        End If

                        For i As Integer = 0 To 59
                            Select Case i
                                Case 0 To 47
                                    vGemWatts(i) = CounterGrowth(vGemWattSecs(i), PrevGemChannels(i), 5, "Channel " & (i + 1).ToString) / vIntervalSeconds
                                    vGemWattsP(i) = CounterGrowth(vGemWattSecsP(i), PrevGemPolarChannels(i), 5, "Polar Channel " & (i + 1).ToString) / vIntervalSeconds
                                Case 48 To 51
                                    ' Three-byte counters, so wrap-around uses width 3.
                                    vGemWatts(i) = CounterGrowth(vGemWattSecs(i), PrevGemChannels(i), 3, "Channel/Pulse " & (i + 1).ToString) / vIntervalSeconds
                                    vGemWattsP(i) = 0
                                Case 52 To 59
                                    ' These values are not differenced: the raw value goes out as
                                    ' the watts field and the counter field is emitted as 0. This
                                    ' also makes the stored baseline 0.
                                    vGemWatts(i) = vGemWattSecs(i)
                                    vGemWattSecs(i) = 0
                                    vGemWattsP(i) = 0
                            End Select
                        Next

                        If BroadcastSequenceNumber > 999990 Then
                            BroadcastSequenceNumber = 1
                        End If

                        s = "37,"
                        s &= Format(BroadcastSequenceNumber, "0") & ","
                        s &= Format(Now, "MMddyyyyHHmmss") & ","
                        s &= Format(Ecms(EcmNumber).FirstChannel, "0") & ","
                        s &= Format(Ecms(EcmNumber).LastChannel, "0") & ","
                        s &= Format(vCurrentSeconds, "0") & ","
                        s &= Format(vIntervalSeconds, "0") & ","
                        ' Emits entries 0 through vNumOfChannels-1 in index order. FirstChannel
                        ' only appears in the header and does not shift which entries are sent.
                        For i As Integer = 0 To vNumOfChannels - 1
                            s &= Format(vGemWattSecs(i), "0") & ","
                            s &= Format(vGemWatts(i), vField) & ","
                            s &= Format(vGemWattSecsP(i), "0") & ","
                            s &= Format(vGemWattsP(i), vField) & ","
                        Next

                        If s.Substring(s.Length - 1, 1) = "," Then
                            s = s.Substring(0, s.Length - 1)
                        End If

                        If M.btnEnableBroadcast.Text.Contains("Enable") = False Then
                            BroadcastSequenceNumber = BroadcastSequenceNumber + 1

                            SendBroadcast(s)
                        End If

                        If M.btnEnableCsvFile.Text.Contains("Enable") = False Then
                            CsvSequenceNumber = CsvSequenceNumber + 1

                            Me.WriteCsvPacket(Now.ToString & "," & s)
                        End If
                        M.txtWrittenUdp.Text = Format(BroadcastSequenceNumber, "#,0.")
                        M.txtWrittenCsv.Text = Format(CsvSequenceNumber, "#,0.")

                        M.grdEcmData.Rows(EcmNumber).Cells(2).Value = Format(vIntervalSeconds, "#,0.")

                        Ecms(EcmNumber).Packets = Ecms(EcmNumber).Packets + 1
                        M.grdEcmData.Rows(EcmNumber).Cells(3).Value = Format(Ecms(EcmNumber).Packets, "#,0")

                        M.grdEcmData.Rows(EcmNumber).Cells(0).Value = Format(EcmNumber + 1, "00") & " (" & Format(pPortNumber + 1, "00") & ")"

                    End If


                    For i As Integer = 0 To 9
                        For j As Integer = 0 To 3
                            M.grdEcmData.Rows(i).Cells(j).Style.BackColor = Color.White
                        Next
                    Next

                    For i = 0 To 3
                        M.grdEcmData.Rows(EcmNumber).Cells(i).Style.BackColor = Color.Yellow
                    Next

                    PrevEcmSeconds = vCurrentSeconds
                    ' Only the configured channels get new baselines, matching the entries that
                    ' were emitted.
                    For i As Integer = 0 To vNumOfChannels - 1
                        PrevGemChannels(i) = vGemWattSecs(i)
                        PrevGemPolarChannels(i) = vGemWattSecsP(i)
                    Next
                    Ports(pPortNumber).Packets += 1
                End If


            ' Other modes are only logged, and no state changes.
            Case Else
                tenDebug("EcmPacketProcessor.ProcessPacket: Unknown Device Type (not 1,3, or 5)= " & EcmMode.ToString(), LogSeverity.Notices)
        End Select

    End Sub
    ''' <summary>
    ''' Formats the value as 15 zero-padded, rounded digits and keeps the rightmost NumOfDigits. For
    ''' example, 1234.6 with 3 digits becomes "000000000001235" and then "235".
    ''' </summary>
    Private Function RightDigits(ByVal aNumber As Double, ByVal NumOfDigits As Integer) As String
        Dim s As String
        s = Format(aNumber, "000000000000000")
        Return Right(s, NumOfDigits)
    End Function

    ''' <summary>
    ''' If the current count is not smaller than the previous one, returns the plain difference. A
    ''' smaller count is treated as a wrap at the maximum for the given width: lMax - previous +
    ''' current. For example, previous = lMax - 100 and current = 50 give 150. Widths other than 3,
    ''' 4 and 5 are logged and yield 0, so the resulting watts become 0.
    ''' </summary>
    Private Function CounterGrowth(ByVal CurrentAccumWattSecs As Double, ByVal PrevAccumWattSecs As Double, ByVal Bytes As Integer, _
    ByVal VarName As String) As Double
        Dim lMax As Double
        If CurrentAccumWattSecs < PrevAccumWattSecs Then
            Select Case Bytes
                Case 3
                    lMax = cMax3
                Case 4
                    lMax = cMax4
                Case 5
                    lMax = cMax5
                Case Else
                    tenLog("Function h1:  Invalid Bytes parameter=" & Bytes.ToString(), True)
                    Return 0
            End Select
            ' Every wrap is logged with the one-based device number and the caller's label.
            tenLog("Channel Appears to Have Rolled Over for ECM/GEM " & (EcmNumber + 1).ToString() & ", Channel " & VarName, True)
            Return (lMax - PrevAccumWattSecs + CurrentAccumWattSecs)
        Else
            Return (CurrentAccumWattSecs - PrevAccumWattSecs)
        End If
    End Function


    ''' <summary>
    ''' RemoteUdpPort holds a comma-separated port list, and the same ASCII bytes go to
    ''' BroadcastAddress on each port. Each port has its own Try, so one failing or non-numeric
    ''' entry is logged and the remaining ports are still tried.
    ''' </summary>
    Private Sub SendBroadcast(ByVal s As String)
        Dim BroadcastEP As IPEndPoint
        Dim ByteCount As Integer
        Dim BytesSent As Integer

        Try

            Dim PortsToSend() As String

            PortsToSend = My.Settings.RemoteUdpPort.Split(","c)


            ' The buffer holds s.Length+2 bytes, but only the ByteCount encoded bytes are sent.
            SendBuffer = New Byte(s.Length + 1) {}
            ' ASCII encoding turns any non-ASCII character into a question mark. Records built in
            ' ProcessPacket are digits, commas and timestamp text.
            ByteCount = Encoding.ASCII.GetBytes(s.ToCharArray(), 0, s.Length, SendBuffer, 0)

            For port = 0 To PortsToSend.Length - 1
                Try
                    BroadcastEP = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(My.Settings.BroadcastAddress), PortsToSend(port))
                    BytesSent = aUdpClient.Send(SendBuffer, ByteCount, BroadcastEP)
                    ' A short send is logged and shown on the status label, and the loop moves on
                    ' to the next port.
                    If BytesSent < ByteCount Then
                        tenLog("SendBroadcast Send Failed. Tried to send " & s.Length.ToString() & " Chars.  Only sent " & BytesSent.ToString() & " Chars.", True)
                        tenLog("Port=" & port.ToString, True)
                        M.lblUdpPortMsg.Text = "Broadcast Failed"
                    End If
                Catch ex As Exception
                    tenLog("Broadcast Failed. Port: " & PortsToSend(port) & "Ex: " & ex.Message, True)
                End Try
            Next

        Catch ex As Exception
            tenDebug("SendBroadcast. General Exception", LogSeverity.Notices)
            tenDebug("  " & ex.Message, LogSeverity.Notices)
            tenDebug("  " & ex.InnerException.Message, LogSeverity.Notices)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the file in append mode on every call, which creates it if it is absent, writes one
    ''' line and closes it. A failure is logged, and that line is not retried.
    ''' </summary>
    Private Sub WriteCsvPacket(ByVal s As String)
        Try
            Dim twCsv As TextWriter = File.AppendText(CsvFileName)

            twCsv.WriteLine(s)

            twCsv.Flush()
            twCsv.Close()
        Catch ex As Exception
            tenLog("CSV File Write Failed", True)
            tenLog(" Ex: " & ex.Message, True)
        End Try

    End Sub


End Class

''' <summary>
''' Holds an independent copy of a received packet so the caller's receive buffer can be reused.
''' pNumberOfBytes must not exceed the length of pPacket. A count of zero gives an empty array.
''' </summary>
Public Class EcmData
    Public Packet() As Byte
    Public NumberOfBytes As Integer
    Public EcmMode As Integer
    Public PortNumber As Integer
    Public Sub New(ByVal pPacket() As Byte, ByVal pNumberOfBytes As Integer, ByVal pEcmMode As Integer, _
    ByVal PortNum As Integer)
        ReDim Packet(pNumberOfBytes - 1)
        For i = 0 To pNumberOfBytes - 1
            Packet(i) = pPacket(i)
        Next
        NumberOfBytes = pNumberOfBytes
        EcmMode = pEcmMode
        PortNumber = PortNum
    End Sub
End Class
