Imports System.Net.Sockets
Imports System.IO

''' <summary>
''' State shared by the main form, the port processors and the meter processors.
''' </summary>
Module modCommon
    Public M As frmMain
    Public PacketQ As Queue
    Public SyncPacketQ As Queue
    Public DebugFn As String
    Public CsvFileName As String
    Public aUdpClient As UdpClient
    Public SendBuffer() As Byte
    Public BroadcastSequenceNumber As Long
    Public CsvSequenceNumber As Long
    Public MaxQueueSize As Integer
    Public PacketsProcessed As Long
    Public UnknownSerialNumbers As New List(Of Long)

    ' Wrap values of the 3-, 4- and 5-byte counters: a counter runs from 0 to cMax - 1.
    Public Const cMax3 As Double = 256.0R * 256 * 256
    Public Const cMax4 As Double = cMax3 * 256
    Public Const cMax5 As Double = cMax4 * 256

    ''' <summary>
    ''' Debug levels: Notices are written at DebugLevel 0 (Few) and up, ControlComm at 1 (More) and
    ''' up. Level 2 (All) adds every received packet.
    ''' </summary>
    Public Enum LogSeverity
        Notices = 0
        ControlComm = 1
    End Enum

    Public Structure PortInfo
        Public Processor As PortProcessor
        Public Enabled As Boolean
        Public IsSerialPort As Boolean
        Public PortNumber As Integer
        Public OpenOnStartup As Boolean
        Public IsOpen As Boolean
        Public Packets As Long
        Public Errors As Long
    End Structure

    Public Structure EcmInfo
        Public Processor As EcmPacketProcessor
        Public Enabled As Boolean
        Public SerialNumber As Long
        Public FirstChannel As Integer
        Public LastChannel As Integer
        Public Packets As Long
    End Structure

    Public Ports(4) As PortInfo
    Public Ecms(9) As EcmInfo

    Private DebugLock As New Object

    ''' <summary>
    ''' Adds a line to the log list in the main window, with the time in front when TimeStamp is set.
    ''' </summary>
    Public Sub tenLog(ByVal Text As String, ByVal TimeStamp As Boolean)
        If TimeStamp Then Text = Format(Now, "HH:mm:ss") & "  " & Text
        M.lstLog.Items.Add(Text)
        M.lstLog.TopIndex = M.lstLog.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Appends a line to the debug log file while debug is on and the severity is within the
    ''' level. The port threads call this too, so writes are serialised, and a failed write is
    ''' dropped rather than ending the thread.
    ''' </summary>
    Public Sub tenDebug(ByVal Text As String, ByVal Severity As LogSeverity)
        If Not My.Settings.DebugOn OrElse Severity > My.Settings.DebugLevel Then Exit Sub
        SyncLock DebugLock
            Try
                File.AppendAllText(DebugFn, Format(Now, "yyyy-MM-dd HH:mm:ss") & "  " & Text & vbCrLf)
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Writes a received packet as hex bytes to the debug log, at level 2 (All) only.
    ''' </summary>
    Public Sub DisplayReceivedLine(ByVal theRecord() As Byte, ByVal NumOfBytes As Integer, ByVal pPortNumber As Integer, ByVal pEcmNumber As Integer)
        If My.Settings.DebugLevel < 2 Then Exit Sub
        tenDebug("Port " & (pPortNumber + 1).ToString & " ECM " & (pEcmNumber + 1).ToString & " (" & NumOfBytes.ToString & " bytes): " &
                 BitConverter.ToString(theRecord, 0, NumOfBytes).Replace("-", " "), LogSeverity.ControlComm)
    End Sub

    ''' <summary>
    ''' Reads the five-entry comma lists of the port settings into Ports. A port is enabled, serial
    ''' or opened on start-up when its entry is "1".
    ''' </summary>
    Public Sub GetPortSettings()
        Dim Enableds() As String = My.Settings.PortEnableds.Split(","c)
        Dim IsSerialPorts() As String = My.Settings.PortIsSerialPorts.Split(","c)
        Dim Numbers() As String = My.Settings.PortNumbers.Split(","c)
        Dim OpenOnStartups() As String = My.Settings.PortOpenOnStartups.Split(","c)
        For I As Integer = 0 To 4
            Ports(I).Enabled = Enableds(I).Trim = "1"
            Ports(I).IsSerialPort = IsSerialPorts(I).Trim = "1"
            Ports(I).PortNumber = CInt(Val(Numbers(I)))
            Ports(I).OpenOnStartup = OpenOnStartups(I).Trim = "1"
        Next
    End Sub

    ''' <summary>
    ''' Reads the ten-entry comma lists of the meter settings into Ecms. A meter is enabled when its
    ''' entry is "1".
    ''' </summary>
    Public Sub GetEcmSettings()
        Dim Enableds() As String = My.Settings.EcmEnableds.Split(","c)
        Dim SerialNumbers() As String = My.Settings.EcmSerialNumbers.Split(","c)
        Dim FirstChannels() As String = My.Settings.EcmFirstChannels.Split(","c)
        Dim LastChannels() As String = My.Settings.EcmLastChannels.Split(","c)
        For I As Integer = 0 To 9
            Ecms(I).Enabled = Enableds(I).Trim = "1"
            Ecms(I).SerialNumber = CLng(Val(SerialNumbers(I)))
            Ecms(I).FirstChannel = CInt(Val(FirstChannels(I)))
            Ecms(I).LastChannel = CInt(Val(LastChannels(I)))
        Next
    End Sub
End Module
