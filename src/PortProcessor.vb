' Receives fixed-length framed packets from one device link, either a serial COM port or a single
' TCP client, checks each frame and pushes the result onto the shared SyncPacketQ under its
' SyncRoot lock. Open picks the transport from Ports(PortNumber).IsSerialPort after resetting ten
' Ecms processors. Serial bytes arrive through the DataReceived event. TCP bytes are read by a
' background thread that listens, accepts one client and listens again after each disconnect. Both
' paths run the same byte-at-a-time state machine: find FE FF and a mode byte, collect the body,
' then check a trailing FF FE and a low-byte sum checksum. Errors and connection changes are
' queued as one-byte marker packets, so they reach the queue in order with the data.
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports System.IO

''' <summary>
''' Each instance works on one entry of Ports, indexed by the zero-based PortNumber; log messages
''' show it one-based.
''' </summary>
Public Class PortProcessor
    Public Property PortNumber As Integer
    ''' <summary>
    ''' Header state counts matched header bytes: 0 is waiting for FE, 1 is after FE and 2 is after
    ''' FE FF. The byte counts are the next write index into the packet buffer and, once a frame is
    ''' complete, its length.
    ''' </summary>
    Private EthernetByteCount, EthernetHeaderCharFound, SerialByteCount, SerialHeaderCharFound As Integer
    Private EthernetThread As System.Threading.Thread
    Private SearchingForEthernetPacket As Boolean
    ''' <summary>
    ''' Set by CloseEthernet and checked by the listener thread between single-byte reads; it
    ''' decides whether the thread listens again after a disconnect.
    ''' </summary>
    Private EthernetShuttingDown As Boolean = False
    ''' <summary>
    ''' Set by the listener thread once a client is accepted; OpenEthernet waits on it.
    ''' </summary>
    Private EthernetConnected As Boolean = False
    Private aTcpListener As TcpListener
    Private aTcpClient As TcpClient
    Private aStream As NetworkStream
    Private SerialPort1 As SerialPort
    Private SearchingForSerialPacket As Boolean
    ''' <summary>
    ''' Indices 0 to 1000 give 1001 bytes, which is enough for the longest frame of 619 bytes.
    ''' </summary>
    Private SerialPacket(1000) As Byte
    Private EthernetPacket(1000) As Byte
    ''' <summary>
    ''' Running sum of every byte added to the current frame, header included; only its low byte is
    ''' compared with the checksum byte.
    ''' </summary>
    Private SerialChecksum, EthernetChecksum As Double
    ''' <summary>
    ''' Total frame length for the mode in the header, counting the header, the FF FE trailer and
    ''' the checksum.
    ''' </summary>
    Private SerialEcmLength As Integer = 0
    Private SerialEcmMode As Integer = 0

#Region "Port Processor"

    ''' <summary>
    ''' The handler is attached once here, so repeated Open and Close calls on the same instance
    ''' reuse one SerialPort without adding handlers.
    ''' </summary>
    Public Sub New(ByVal Number As Integer)
        PortNumber = Number
        SerialPort1 = New SerialPort
        AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf SerialPort1_DataReceived)
    End Sub

    Public Sub Open()
        ' All ten Ecms processors are reset before either transport starts, so state from an
        ' earlier session does not mix with new packets.
        For i As Integer = 0 To 9
            Ecms(i).Processor.Reset()
        Next
        If (Ports(PortNumber).IsSerialPort) Then
            OpenSerialPort()
        Else
            OpenEthernet()
        End If
    End Sub

    Public Sub Close()
        If (Ports(PortNumber).IsSerialPort) Then
            CloseSerialPort()
        Else
            CloseEthernet()
        End If
    End Sub
#End Region

#Region "Serial"

#Region "Open Serial Port"

    ''' <summary>
    ''' Does nothing if the port is already open, so a second Open keeps the current parser state.
    ''' The counters are reset before the port opens so the first DataReceived event starts at the
    ''' header search.
    ''' </summary>
    Private Sub OpenSerialPort()

        If SerialPort1.IsOpen = False Then

            SerialByteCount = 0
            SerialHeaderCharFound = 0
            SearchingForSerialPacket = True

            Try
                ' Ports(PortNumber).PortNumber holds the COM number here and the TCP port number
                ' on the Ethernet path.
                SerialPort1.PortName = "COM" + Ports(PortNumber).PortNumber.ToString.Trim
                My.Settings.Save()
                SerialPort1.BaudRate = 19200
                SerialPort1.DataBits = 8
                SerialPort1.Handshake = Handshake.None
                SerialPort1.Parity = Parity.None
                SerialPort1.Encoding = Encoding.ASCII
                SerialPort1.StopBits = StopBits.One
                ' A threshold of 1 raises DataReceived as soon as any byte is waiting; the handler
                ' then drains everything that is available.
                SerialPort1.ReceivedBytesThreshold = 1
                SerialPort1.ReadBufferSize = 1024
                SerialPort1.DtrEnable = False
                SerialPort1.RtsEnable = False
                SerialPort1.DiscardNull = False
                SerialPort1.Open()
                tenLog("Port " + (PortNumber + 1).ToString + " COM" + Ports(PortNumber).PortNumber.ToString.Trim + " Opened Successfully", True)
                Ports(PortNumber).IsOpen = True
            Catch ex As Exception
                ' Failures are logged and recorded in IsOpen instead of being thrown to the
                ' caller.
                tenLog("Port " + (PortNumber + 1).ToString + " Open Failure: " + ex.Message, True)
                Ports(PortNumber).IsOpen = False
            End Try
        End If

    End Sub
#End Region

#Region "Close Serial Port"

    ''' <summary>
    ''' Ports(PortNumber).IsOpen ends up False whether or not Close throws.
    ''' </summary>
    Private Sub CloseSerialPort()

        Try
            SerialPort1.Close()
            tenLog("Port " + (PortNumber + 1).ToString + " COM" + Ports(PortNumber).PortNumber.ToString.Trim + " Closed", True)
            Ports(PortNumber).IsOpen = False
        Catch ex As Exception
            tenLog("CloseSerialPort for Port " + (PortNumber + 1).ToString + " Exception: " + ex.Message, True)
            Ports(PortNumber).IsOpen = False
        End Try

    End Sub
#End Region

#Region "Data Pump"

    ''' <summary>
    ''' Runs on a SerialPort worker thread and reads one byte at a time until BytesToRead is empty.
    ''' A frame can therefore span several events, which is why all parser state lives in fields.
    ''' Example for mode 1 (length 43): indices 0 to 2 hold FE FF 01, body bytes are stored while
    ''' the count is below 40, index 40 must be FF, index 41 must be FE, and index 42 is the
    ''' checksum, which leaves a count of 43 for the queued packet.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

        ' Marker payloads are queued with length 1, a length no real frame has, since frames are
        ' 43, 65 or 619 bytes.
        Dim badChecksumMarker = New Byte() {&H0}
        Dim ffMissingMarker = New Byte() {&H1}
        Dim feMissingMarker = New Byte() {&H2}

        Dim CheckSum As Integer
        Dim ByteToAdd As Integer

        Try
            Dim sp As SerialPort = CType(sender, SerialPort)
            While sp.BytesToRead > 0

                ByteToAdd = sp.ReadByte

                If SearchingForSerialPacket Then

                    ' A byte that breaks the header sequence is dropped and is not retried as a
                    ' new FE. For example, FE FE FF 01 is not recognised as a header, because the
                    ' second FE only resets the state.
                    Select Case SerialHeaderCharFound
                        Case 0
                            If ByteToAdd = &HFE Then
                                SerialHeaderCharFound = 1
                                AddByteToSerialPacket(ByteToAdd)
                            Else
                                ' Setting the count back to zero also makes the next
                                ' AddByteToSerialPacket clear the checksum.
                                SerialByteCount = 0
                                SerialHeaderCharFound = 0
                            End If

                        Case 1
                            If ByteToAdd = &HFF Then
                                SerialHeaderCharFound = 2
                                AddByteToSerialPacket(ByteToAdd)
                            Else
                                SerialByteCount = 0
                                SerialHeaderCharFound = 0
                            End If

                        Case 2
                            'Select the Mode/Device Byte
                            If ByteToAdd = &H3 Or ByteToAdd = &H1 Or ByteToAdd = &H5 Then
                                ' Only modes 1, 3 and 5 start a frame, and each one fixes the
                                ' total length used by the branches below.
                                SerialHeaderCharFound = 0
                                SearchingForSerialPacket = False
                                AddByteToSerialPacket(ByteToAdd)
                                SerialEcmMode = ByteToAdd
                                Select Case SerialEcmMode
                                    Case 1 : SerialEcmLength = 43
                                    Case 3 : SerialEcmLength = 65
                                    Case 5 : SerialEcmLength = 619
                                End Select
                            Else
                                SerialByteCount = 0
                                SerialHeaderCharFound = 0
                            End If
                    End Select

                Else

                    ' Body bytes are stored without inspection, so an FE or FF inside the body is
                    ' not treated as a header.
                    If SerialByteCount < SerialEcmLength - 3 Then
                        AddByteToSerialPacket(ByteToAdd)
                    ElseIf SerialByteCount = SerialEcmLength - 3 Then
                        ' A missing FF before the final FE ends the packet and queues marker 1
                        ' (ffMissingMarker) with length 1. The byte is not re-examined as a header.
                        If ByteToAdd = &HFF Then
                            AddByteToSerialPacket(ByteToAdd)
                        Else
                            SearchingForSerialPacket = True
                            SerialHeaderCharFound = 0
                            SerialByteCount = 0
                            Dim ed As EcmData = New EcmData(ffMissingMarker, 1, SerialEcmMode, PortNumber)
                            'Enqueue the Data
                            SyncLock (SyncPacketQ.SyncRoot)
                                SyncPacketQ.Enqueue(ed)
                            End SyncLock
                        End If
                    ElseIf SerialByteCount = SerialEcmLength - 2 Then
                        If ByteToAdd = &HFE Then
                            AddByteToSerialPacket(ByteToAdd)
                        Else
                            ' A missing FE queues marker 2 (feMissingMarker). A checksum mismatch
                            ' queues marker 0 (badChecksumMarker). The mode recorded is the one
                            ' from this packet's header.
                            Dim ed As EcmData = New EcmData(feMissingMarker, 1, SerialEcmMode, PortNumber)
                            'Enqueue the Data
                            SyncLock (SyncPacketQ.SyncRoot)
                                SyncPacketQ.Enqueue(ed)
                            End SyncLock
                            SearchingForSerialPacket = True
                            SerialHeaderCharFound = 0
                            SerialByteCount = 0
                        End If
                    ElseIf SerialByteCount = SerialEcmLength - 1 Then
                        ' The sum covers bytes 0 to length-2 and is taken before the checksum byte
                        ' itself is added. For example, FE+FF+01 sums to 510, and 510 And 255
                        ' gives 254.
                        CheckSum = CInt(CLng(SerialChecksum) And &HFF)
                        AddByteToSerialPacket(ByteToAdd)
                        If CheckSum = ByteToAdd Then
                            ' SerialByteCount equals SerialEcmLength here, because the checksum
                            ' byte was just added.
                            Dim ed As EcmData = New EcmData(SerialPacket, SerialByteCount, SerialEcmMode, PortNumber)
                            'Enqueue the Data
                            SyncLock (SyncPacketQ.SyncRoot)
                                SyncPacketQ.Enqueue(ed)
                            End SyncLock
                            SearchingForSerialPacket = True
                            SerialHeaderCharFound = 0
                            SerialByteCount = 0
                        Else
                            SearchingForSerialPacket = True
                            SerialHeaderCharFound = 0
                            SerialByteCount = 0
                            Dim ed As EcmData = New EcmData(badChecksumMarker, 1, SerialEcmMode, PortNumber)
                            'Enqueue the Data
                            SyncLock (SyncPacketQ.SyncRoot)
                                SyncPacketQ.Enqueue(ed)
                            End SyncLock
                        End If
                    Else
                        ' Any count outside the expected range drops the frame and returns to the
                        ' header search.
                        SearchingForSerialPacket = True
                        SerialHeaderCharFound = 0
                        SerialByteCount = 0
                    End If
                End If
            End While

        Catch ex As Exception
            ' An exception stops draining for this event only. The parser fields keep their
            ' values, so the next event continues from the same state.
            tenDebug("SerialDataReceived Port " + (PortNumber + 1).ToString + ". General Exception", LogSeverity.Notices)
            tenDebug("  Exception: " + ex.Message, LogSeverity.Notices)
            If ex.InnerException IsNot Nothing Then
                tenDebug("  " + ex.InnerException.Message, LogSeverity.Notices)
            End If
        End Try

    End Sub

    Private Sub AddByteToSerialPacket(ByVal r As Integer)
        ' A count of zero marks a new frame, so the checksum restarts with its first byte; callers
        ' only ever reset the count.
        If (SerialByteCount = 0) Then SerialChecksum = 0
        SerialPacket(SerialByteCount) = CType(r, Byte)
        SerialChecksum += r
        SerialByteCount += 1
    End Sub

#End Region

#End Region

#Region "Ethernet"

#Region "Ethernet Open"

    ''' <summary>
    ''' The parser fields are reset before the thread starts, so the thread sees them already set
    ''' up.
    ''' </summary>
    Private Sub OpenEthernet()

        tenDebug("OpenEthernet. Opening Ethernet Port " + (PortNumber + 1).ToString, LogSeverity.ControlComm)

        EthernetByteCount = 0
        EthernetHeaderCharFound = 0
        SearchingForEthernetPacket = True

        Try
            EthernetThread = New System.Threading.Thread(AddressOf EthernetProcess)
            EthernetShuttingDown = False
            tenDebug("OpenEthernet. Starting Ethernet Thread for Port " + (PortNumber + 1).ToString, LogSeverity.ControlComm)
            EthernetThread.Start()
            tenLog("Now Listening on TCP Port " + Ports(PortNumber).PortNumber.ToString + " for Port " + (PortNumber + 1).ToString, True)
            Ports(PortNumber).IsOpen = True
            ' Returns only after the listener thread has accepted a client, or fails if the thread
            ' ends first, e.g. when the TCP port is in use. DoEvents keeps the message loop running
            ' meanwhile.
            Do Until EthernetConnected
                If Not EthernetThread.IsAlive Then Throw New Exception("Listener stopped before a client connected")
                System.Windows.Forms.Application.DoEvents()
            Loop
        Catch ex As Exception
            tenLog("Failure Starting Ethernet Thread for Port " + (PortNumber + 1).ToString + ": " + ex.Message, True)
            Ports(PortNumber).IsOpen = False
        End Try

    End Sub
#End Region

#Region "Ethernet Close"

    Public Sub CloseEthernet()

        Try
            ' The thread is signalled first. Stopping the listener before the Join also ends an
            ' AcceptTcpClient that is still waiting. Errors here are ignored so the port is always
            ' marked closed.
            EthernetShuttingDown = True
            aTcpListener.Stop()
            ' The 20 s wait is longer than the 10 s read timeout in EthernetProcess. A thread
            ' blocked in Read can therefore time out, see the flag and leave before the join gives
            ' up.
            EthernetThread.Join(20000)
            aTcpListener = Nothing
            aTcpClient.Close()
            aTcpClient = Nothing
        Catch ex As Exception
        End Try

        tenLog("Ethernet Closed for Port " + (PortNumber + 1).ToString, True)
        Ports(PortNumber).IsOpen = False

    End Sub
#End Region

#Region "Ethernet Process"
    ''' <summary>
    ''' Body of the listener thread. Each pass of the outer loop creates a listener on
    ''' Ports(PortNumber).PortNumber, accepts one client and reads it byte by byte until the client
    ''' disconnects, goes silent or shutdown is requested. It then tears everything down and starts
    ''' over unless EthernetShuttingDown is set. An exception outside the read, such as a listener
    ''' that cannot start or an accept ended by Stop, ends the thread.
    ''' </summary>
    Private Sub EthernetProcess()

        Dim badChecksumMarker = New Byte() {&H0}
        Dim ffMissingMarker = New Byte() {&H1}
        Dim feMissingMarker = New Byte() {&H2}
        Dim listeningMarker = New Byte() {&H3}
        Dim connectedMarker = New Byte() {&H4}
        Dim ethPortOpenMarker = New Byte() {&H5}
        Dim ethPortClosedMarker = New Byte() {&H6}
        ' One-byte buffer: the stream is read one byte per call, so each byte drives the state
        ' machine directly.
        Dim EcmDataByte(0) As Byte
        Dim EthernetEcmLength As Integer = 0
        ' Local to the thread. Markers queued before any header carry mode 0, and later ones carry
        ' the last mode seen.
        Dim EthernetEcmMode As Integer = 0
        ' Read timeout in milliseconds, so 10 s without a byte counts as a broken connection.
        Dim EcmReadTimeout As Integer = 10000

        Try
            While (True)
                'Create a TcpListener on the designated port
                aTcpListener = New TcpListener(Ports(PortNumber).PortNumber)
                tenDebug("EthernetProcess. Starting Listener for TCP Port " + (PortNumber + 1).ToString + " on UDP port: " + CStr(Ports(PortNumber).PortNumber), LogSeverity.ControlComm)
                aTcpListener.Start()
                tenDebug("EthernetProcess. Listener Started for Port " + (PortNumber + 1).ToString, LogSeverity.ControlComm)
                ' Markers 3 and 4 report the listening and connected states through the same queue
                ' as the data.
                Dim ed1 = New EcmData(listeningMarker, 1, EthernetEcmMode, PortNumber)
                'Enqueue the Data
                SyncLock (SyncPacketQ.SyncRoot)
                    SyncPacketQ.Enqueue(ed1)
                End SyncLock

                tenDebug("EthernetProcess. Waiting for a Connection for Port " + (PortNumber + 1).ToString, LogSeverity.ControlComm)
                ' Blocks until a client connects; only one client is served per listener.
                aTcpClient = aTcpListener.AcceptTcpClient()
                tenDebug("EthernetProcess.  Connection Accepted for Port " + (PortNumber + 1).ToString, LogSeverity.ControlComm)
                Dim ed2 = New EcmData(connectedMarker, 1, EthernetEcmMode, PortNumber)
                'Enqueue the Data
                SyncLock (SyncPacketQ.SyncRoot)
                    SyncPacketQ.Enqueue(ed2)
                End SyncLock
                'Create a Network Stream for reading from and writing to the Ethernet Client
                aStream = aTcpClient.GetStream()
                ' Releases the wait loop in OpenEthernet.
                EthernetConnected = True
                While Not EthernetShuttingDown

                    Dim bytesRead As Integer
                    Dim ByteToAdd As Integer
                    Dim CheckSum As Integer

                    aStream.ReadTimeout = EcmReadTimeout
                    Try
                        ' A timeout raises an exception here, so a client that stays idle for 10 s
                        ' is handled like a dropped connection: marker 6 is queued and the thread
                        ' listens again.
                        bytesRead = aStream.Read(EcmDataByte, 0, 1)
                    Catch ex As Exception
                        'socket is broken, probably program is stopped or unplugged.
                        Dim ed3 = New EcmData(ethPortClosedMarker, 1, EthernetEcmMode, PortNumber)
                        'Enqueue the Data
                        SyncLock (SyncPacketQ.SyncRoot)
                            SyncPacketQ.Enqueue(ed3)
                        End SyncLock
                        Exit While
                    End Try

                    ' A read of zero bytes means the remote end closed the stream in an orderly
                    ' way.
                    If bytesRead = 0 Then
                        'remote side closed the connection
                        Dim ed4 = New EcmData(ethPortClosedMarker, 1, EthernetEcmMode, PortNumber)
                        SyncLock (SyncPacketQ.SyncRoot)
                            SyncPacketQ.Enqueue(ed4)
                        End SyncLock
                        Exit While
                    End If

                    ByteToAdd = EcmDataByte(0)

                    If SearchingForEthernetPacket Then

                        ' Same header state machine as the serial handler: FE, then FF, then a
                        ' mode byte of 1, 3 or 5 that sets a length of 43, 65 or 619.
                        Select Case EthernetHeaderCharFound
                            Case 0
                                If ByteToAdd = &HFE Then
                                    EthernetHeaderCharFound = 1
                                    AddByteToEthernetPacket(ByteToAdd)
                                Else
                                    EthernetByteCount = 0
                                    EthernetHeaderCharFound = 0
                                End If

                            Case 1
                                If ByteToAdd = &HFF Then
                                    EthernetHeaderCharFound = 2
                                    AddByteToEthernetPacket(ByteToAdd)
                                Else
                                    EthernetByteCount = 0
                                    EthernetHeaderCharFound = 0
                                End If

                            Case 2
                                'Select the Mode/Device Byte
                                If ByteToAdd = &H3 Or ByteToAdd = &H1 Or ByteToAdd = &H5 Then
                                    EthernetHeaderCharFound = 0
                                    SearchingForEthernetPacket = False
                                    AddByteToEthernetPacket(ByteToAdd)
                                    EthernetEcmMode = ByteToAdd
                                    Select Case EthernetEcmMode
                                        Case 1 : EthernetEcmLength = 43
                                        Case 3 : EthernetEcmLength = 65
                                        Case 5 : EthernetEcmLength = 619
                                    End Select
                                Else
                                    EthernetByteCount = 0
                                    EthernetHeaderCharFound = 0
                                End If
                        End Select
                    Else
                        ' The body, FF, FE and checksum checks follow the serial path position for
                        ' position, using the Ethernet fields and buffer.
                        If EthernetByteCount < EthernetEcmLength - 3 Then
                            AddByteToEthernetPacket(ByteToAdd)
                        ElseIf EthernetByteCount = EthernetEcmLength - 3 Then
                            If ByteToAdd = &HFF Then
                                AddByteToEthernetPacket(ByteToAdd)
                            Else
                                SearchingForEthernetPacket = True
                                EthernetHeaderCharFound = 0
                                EthernetByteCount = 0
                                Dim ed As EcmData = New EcmData(ffMissingMarker, 1, EthernetEcmMode, PortNumber)
                                'Enqueue the Data
                                SyncLock (SyncPacketQ.SyncRoot)
                                    SyncPacketQ.Enqueue(ed)
                                End SyncLock
                            End If
                        ElseIf EthernetByteCount = EthernetEcmLength - 2 Then
                            If ByteToAdd = &HFE Then
                                AddByteToEthernetPacket(ByteToAdd)
                            Else
                                Dim ed As EcmData = New EcmData(feMissingMarker, 1, EthernetEcmMode, PortNumber)
                                'Enqueue the Data
                                SyncLock (SyncPacketQ.SyncRoot)
                                    SyncPacketQ.Enqueue(ed)
                                End SyncLock
                                SearchingForEthernetPacket = True
                                EthernetHeaderCharFound = 0
                                EthernetByteCount = 0
                            End If
                        ElseIf EthernetByteCount = EthernetEcmLength - 1 Then
                            ' Example for mode 3 (length 65): the checksum is taken at count 64
                            ' over bytes 0 to 63, and a match queues the 65-byte frame.
                            CheckSum = CInt(CLng(EthernetChecksum) And &HFF)
                            AddByteToEthernetPacket(ByteToAdd)
                            If CheckSum = ByteToAdd Then
                                Dim ed As EcmData = New EcmData(EthernetPacket, EthernetByteCount, EthernetEcmMode, PortNumber)
                                'Enqueue the Data
                                SyncLock (SyncPacketQ.SyncRoot)
                                    SyncPacketQ.Enqueue(ed)
                                End SyncLock
                                SearchingForEthernetPacket = True
                                EthernetHeaderCharFound = 0
                                EthernetByteCount = 0
                            Else
                                SearchingForEthernetPacket = True
                                EthernetHeaderCharFound = 0
                                EthernetByteCount = 0
                                Dim ed As EcmData = New EcmData(badChecksumMarker, 1, EthernetEcmMode, PortNumber)
                                'Enqueue the Data
                                SyncLock (SyncPacketQ.SyncRoot)
                                    SyncPacketQ.Enqueue(ed)
                                End SyncLock
                            End If
                        Else
                            SearchingForEthernetPacket = True
                            EthernetHeaderCharFound = 0
                            EthernetByteCount = 0
                        End If
                    End If


                End While

                ' Parser state is cleared so that a frame cut off by the disconnect does not
                ' continue with the next client's bytes.
                SearchingForEthernetPacket = True
                EthernetHeaderCharFound = 0
                EthernetByteCount = 0
                EthernetConnected = False
                ' Stopping the listener frees the TCP port before the next pass creates a new
                ' listener on it.
                aTcpListener.Stop()
                aTcpClient.Close()
                aTcpListener = Nothing
                aTcpClient = Nothing
                ' Only a requested shutdown ends the thread normally; otherwise the outer loop
                ' listens again.
                If EthernetShuttingDown Then
                    EthernetConnected = False
                    Exit While
                End If
            End While

        Catch e As Exception
            ' Reaching here ends the thread for good; no new listener is created until
            ' OpenEthernet starts another thread.
            tenDebug("EthernetProcess. Overall Exception for Port " + (PortNumber + 1).ToString, LogSeverity.Notices)
            tenDebug("  Exception: " + e.Message, LogSeverity.Notices)
            If e.InnerException IsNot Nothing Then
                tenDebug("  " + e.InnerException.Message, LogSeverity.Notices)
            End If
        End Try

    End Sub

#End Region

    Private Sub AddByteToEthernetPacket(ByVal r As Integer)
        ' Mirrors AddByteToSerialPacket, using the Ethernet buffer and sum, which only the
        ' listener thread updates once OpenEthernet has started it.
        If (EthernetByteCount = 0) Then
            EthernetChecksum = 0
        End If
        EthernetPacket(EthernetByteCount) = CType(r, Byte)
        EthernetChecksum += r
        EthernetByteCount += 1
    End Sub

#End Region

End Class
