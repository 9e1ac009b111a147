Imports MeterStandIn

''' <summary>
''' Packets from a stand-in meter on 127.0.0.1, through a TCP port opened by its processor, the
''' queue that tmrQ drains, the meter slot and the UDP and CSV output.
''' </summary>
Public Class DataPathTests
    ''' <summary>
    ''' Opening is posted to the program's thread without waiting for it. Meanwhile the test keeps
    ''' trying to connect, and a SocketException only means the port is not listening yet. EndInvoke
    ''' then waits for Open to return, so IsOpen is read only after Open has finished.
    ''' </summary>
    Private Shared Function Connect(Index As Integer, TcpPort As Integer) As TcpClient
        Ui.Start()
        Ports(Index).Enabled = True
        Ports(Index).IsSerialPort = False
        Ports(Index).PortNumber = TcpPort
        Dim Opening As IAsyncResult = M.BeginInvoke(New Action(AddressOf Ports(Index).Processor.Open))
        Dim Client As TcpClient = Nothing
        Assert.True(WaitFor(Function()
                                Try
                                    Client = New TcpClient("127.0.0.1", TcpPort)
                                    Return True
                                Catch ex As SocketException
                                    Return False
                                End Try
                            End Function))
        M.EndInvoke(Opening)
        Assert.True(Ports(Index).IsOpen)
        Return Client
    End Function

    Private Shared Sub Disconnect(Index As Integer, Client As TcpClient)
        ' Close is posted first, the client is closed after a 300 ms pause, and EndInvoke then
        ' waits for Close to return before the caller checks the port.
        Dim Closing As IAsyncResult = M.BeginInvoke(New Action(AddressOf Ports(Index).Processor.Close))
        Thread.Sleep(300)
        Client.Close()
        M.EndInvoke(Closing)
    End Sub

    ''' <summary>
    ''' The slot is written directly, not through My.Settings, so it holds only until GetEcmSettings
    ''' next reloads Ecms from the saved lists, as saving the Options dialog does.
    ''' </summary>
    Private Shared Sub SetMeter(Slot As Integer, SerialNumber As Integer, First As Integer, Last As Integer)
        Ui.Start()
        Ecms(Slot).Enabled = True
        Ecms(Slot).SerialNumber = SerialNumber
        Ecms(Slot).FirstChannel = First
        Ecms(Slot).LastChannel = Last
    End Sub

    Private Shared Sub Send(Client As TcpClient, Bytes() As Byte)
        Client.GetStream().Write(Bytes, 0, Bytes.Length)
    End Sub

    ''' <summary>
    ''' Turns broadcasts to UdpPort and the CSV file on through their buttons, off first where they
    ''' are on, so that the sequence numbers start again.
    ''' </summary>
    Private Shared Function Listen(UdpPort As Integer) As UdpClient
        Ui.Start()
        Settings.RemoteUdpPort = UdpPort.ToString
        Run(Sub()
                ' A button's text contains Enable while its output is off. An output that is
                ' already on is clicked off first, so the last two clicks start both outputs
                ' afresh.
                If Not M.btnEnableBroadcast.Text.Contains("Enable") Then M.btnEnableBroadcast.PerformClick()
                If Not M.btnEnableCsvFile.Text.Contains("Enable") Then M.btnEnableCsvFile.PerformClick()
                M.btnEnableBroadcast.PerformClick()
                M.btnEnableCsvFile.PerformClick()
            End Sub)
        Dim Udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, UdpPort))
        ' With this timeout, Receive raises SocketException when no line arrives within 5 seconds.
        Udp.Client.ReceiveTimeout = 5000
        Return Udp
    End Function

    ''' <summary>The next line received.</summary>
    Private Shared Function Receive(Udp As UdpClient) As String
        Dim From As IPEndPoint = Nothing
        Dim Line As String = Text.Encoding.ASCII.GetString(Udp.Receive(From))
        Assert.StartsWith("37,", Line)
        Return Line
    End Function

    ' The fields from the device seconds on.
    Private Shared Function Tail(Line As String) As String
        ' The result starts at the device seconds, then the elapsed seconds, then per channel the
        ' counter, the watts and two fields that stay zero here.
        Return String.Join(",", Line.Split(","c).Skip(5))
    End Function

    <Fact>
    Public Sub Mode3PacketsGiveWattsByUdpAndInTheCsvFile()
        Using Udp As UdpClient = Listen(18101)
            SetMeter(0, 3001, 1, 7)
            Dim Client As TcpClient = Connect(0, 18001)
            Dim CsvBefore As Integer = CInt(Read(Function() M.txtWrittenCsv.Text))
            ' The first packet gives no line; the second, 10 s later, gives one. Ch1 grows 1000
            ' watt-seconds, or 100.00 W; Ch2 grows 2000, or 200.00 W; Aux1 grows 300, or 30.00 W,
            ' and so on up to Aux5 at 70.00 W. Each counter field holds the latest counter value,
            ' not its growth.
            Send(Client, Packet(3, 3001, 100, {1000, 2000, 300, 400, 500, 600, 700}))
            Send(Client, Packet(3, 3001, 110, {2000, 4000, 600, 800, 1100, 1200, 1400}))
            Dim Line As String = Receive(Udp)
            Assert.Equal("110,10,2000,100.00,0,0.00,4000,200.00,0,0.00,600,30.00,0,0,800,40.00,0,0,1100,60.00,0,0,1200,60.00,0,0,1400,70.00,0,0", Tail(Line))
            ' The sequence number is back at 1 because Listen turned broadcasts off and on again.
            Assert.Equal("1", Line.Split(","c)(1))
            ' Receive has already returned, so the packet is processed. The CSV count has risen by
            ' one, and the file's last line is one leading field followed by the UDP line.
            Assert.Equal(CsvBefore + 1, CInt(Read(Function() M.txtWrittenCsv.Text)))
            Assert.EndsWith("," & Line, File.ReadAllLines(CsvFileName).Last())
            Assert.Equal("2", Read(Function() M.txtWrittenUdp.Text).TrimEnd("."c))
            ' The port counts both packets, while the meter slot counts one.
            Assert.Equal(1, Ecms(0).Packets)
            Assert.Equal(2, Ports(0).Packets)
            Disconnect(0, Client)
        End Using
    End Sub

    <Fact>
    Public Sub Mode1PacketsGiveTheTwoChannels()
        Using Udp As UdpClient = Listen(18102)
            SetMeter(1, 1001, 1, 2)
            Dim Client As TcpClient = Connect(0, 18002)
            ' Five seconds pass: Ch1 grows 500, or 100.00 W, and Ch2 grows 250, or 50.00 W. With
            ' channels 1 to 2 only these two appear.
            Send(Client, Packet(1, 1001, 50, {500, 0}))
            Send(Client, Packet(1, 1001, 55, {1000, 250}))
            Assert.Equal("55,5,1000,100.00,0,0.00,250,50.00,0,0.00", Tail(Receive(Udp)))
            Disconnect(0, Client)
        End Using
    End Sub

    <Fact>
    Public Sub Mode5PacketsGiveChannelsAndPulseCounters()
        Using Udp As UdpClient = Listen(18103)
            SetMeter(2, 5001, 1, 60)
            Dim Counters(51) As Double
            Dim Client As TcpClient = Connect(0, 18003)
            Send(Client, Packet(5, 5001, 7, Counters))
            For I As Integer = 0 To 51
                Counters(I) = (I + 1) * 2
            Next
            Send(Client, Packet(5, 5001, 9, Counters))
            Dim Fields() As String = Receive(Udp).Split(","c)
            ' Channels 1 to 60 give 7 leading fields plus 4 per channel, 247 in all.
            Assert.Equal(7 + 60 * 4, Fields.Length)
            Assert.Equal("9,2,2,1.00,0,0.00", String.Join(",", Fields, 5, 6))
            ' Channel 48, the last 5-byte channel, reads 96 and 48.00 W. Channel 49 comes from the
            ' first pulse counter: 98 and 49.00 W.
            Assert.Equal("96,48.00,0,0.00", String.Join(",", Fields, 7 + 47 * 4, 4))
            Assert.Equal("98,49.00,0,0.00", String.Join(",", Fields, 7 + 48 * 4, 4))
            Disconnect(0, Client)
        End Using
    End Sub

    <Fact>
    Public Sub CounterRollOverGivesTheGrowthPastTheWrap()
        Using Udp As UdpClient = Listen(18104)
            SetMeter(3, 1002, 1, 2)
            Dim Client As TcpClient = Connect(0, 18004)
            ' Seconds 16777215 is the top of the 3-byte counter, and 16777217 wraps to 1, so 2
            ' seconds pass. Ch1 goes from 50 below the 5-byte wrap to 50, a growth of 100
            ' watt-seconds, or 50.00 W. Slot 3 is logged as ECM/GEM 4.
            Send(Client, Packet(1, 1002, 16777215, {256.0R ^ 5 - 50, 0}))
            Send(Client, Packet(1, 1002, 16777216 + 1, {50, 0}))
            Assert.Equal("1,2,50,50.00,0,0.00,0,0.00,0,0.00", Tail(Receive(Udp)))
            Assert.True(LogLines("Rolled Over for ECM/GEM 4, Channel Ch1") > 0)
            Disconnect(0, Client)
        End Using
    End Sub

    <Fact>
    Public Sub InvalidChannelDefinitionIsLoggedAndSendsNothing()
        Using Udp As UdpClient = Listen(18105)
            ' Mode 3 carries seven channels (Ch1, Ch2 and Aux1 to Aux5), so a last channel of 9 is
            ' out of range. Slot 4 is logged as ECM Number 5, once for each packet.
            SetMeter(4, 3002, 1, 9)
            Dim Client As TcpClient = Connect(0, 18005)
            Send(Client, Packet(3, 3002, 10, New Double(6) {}))
            Send(Client, Packet(3, 3002, 11, New Double(6) {}))
            Assert.True(WaitFor(Function() LogLines("ECM Number 5 Channel Definition Invalid") = 2))
            ' No line is sent, so Receive's 5-second timeout raises SocketException.
            Assert.Throws(Of SocketException)(Function() Receive(Udp))
            Disconnect(0, Client)
        End Using
    End Sub

    <Fact>
    Public Sub BadChecksumAndMissingTrailerCountAsPortErrors()
        SetMeter(5, 3003, 1, 7)
        Dim Client As TcpClient = Connect(1, 18006)
        Dim Errors As Long = Ports(1).Errors
        Dim BadChecksum() As Byte = Packet(3, 3003, 10, New Double(6) {})
        ' In a 65-byte mode 3 packet the checksum is at 64 and the FF FE trailer at 62 and 63;
        ' each bad copy spoils one of these.
        BadChecksum(64) += CByte(1)
        Dim NoFF() As Byte = Packet(3, 3003, 10, New Double(6) {})
        NoFF(62) = 0
        Dim NoFE() As Byte = Packet(3, 3003, 10, New Double(6) {})
        NoFE(63) = 0
        Send(Client, BadChecksum)
        Send(Client, NoFF)
        Send(Client, NoFE)
        Send(Client, Packet(3, 3003, 10, New Double(6) {}))
        ' The good packet is sent last on the same stream, so once it is counted, the three errors
        ' before it have been counted too.
        Assert.True(WaitFor(Function() Ports(1).Packets > 0))
        Assert.Equal(Errors + 3, Ports(1).Errors)
        Assert.Equal((Errors + 3).ToString, Read(Function() M.grdPorts.Rows(1).Cells(4).Value))
        Disconnect(1, Client)
    End Sub

    <Fact>
    Public Sub UnknownSerialIsLoggedOnceAndCounted()
        Dim Client As TcpClient = Connect(1, 18007)
        Dim Processed As Long = PacketsProcessed
        Send(Client, Packet(1, 4242, 10, {0, 0}))
        Send(Client, Packet(1, 4242, 11, {0, 0}))
        Assert.True(WaitFor(Function() PacketsProcessed = Processed + 2))
        ' Both packets are processed, but the unknown serial number is logged once, and the port
        ' row's first cell turns yellow.
        Assert.Equal(1, LogLines("Serial Number: 4242"))
        Assert.Equal(Color.Yellow, Read(Function() M.grdPorts.Rows(1).Cells(0).Style.BackColor))
        ' Total packets uses thousands separators, so 1234 would show as 1,234, and the test polls
        ' until the text matches.
        Assert.True(WaitFor(Function() Read(Function() M.txtTotalPackets.Text) = Format(PacketsProcessed, "#,0")))
        Disconnect(1, Client)
    End Sub

    <Fact>
    Public Sub ClosedPortStopsListening()
        Dim Client As TcpClient = Connect(1, 18008)
        Disconnect(1, Client)
        Assert.False(Ports(1).IsOpen)
        ' Index 1 is logged as Port 2. With the listener closed, a new connection is refused.
        Assert.True(LogLines("Ethernet Closed for Port 2") > 0)
        Assert.Throws(Of SocketException)(Function() New TcpClient("127.0.0.1", 18008))
    End Sub

    <Fact>
    Public Sub PortThatCannotOpenIsLoggedAndLeftClosed()
        Ui.Start()
        Ports(2).Enabled = True
        ' Index 2 is serial port 99, and index 3 is a TCP port that InUse already holds; both are
        ' expected to fail to open.
        Ports(2).IsSerialPort = True
        Ports(2).PortNumber = 99
        Ports(3).Enabled = True
        Ports(3).IsSerialPort = False
        Ports(3).PortNumber = 18009
        Dim InUse As New TcpListener(IPAddress.Any, 18009)
        InUse.Start()
        ' OnCellClick is not public, so reflection is used to raise the grid's cell click for
        ' column 5 of a port row.
        Dim Click As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Run(Sub() Click.Invoke(M.grdPorts, {New DataGridViewCellEventArgs(5, 2)}))
        Assert.Equal(1, LogLines("Port 3 Open Failure"))
        ' This click is posted and waited on for up to 10 seconds, so a hang fails the assert
        ' instead of blocking the test. InUse stops only after the wait.
        Dim Clicking As IAsyncResult = M.BeginInvoke(Sub() Click.Invoke(M.grdPorts, {New DataGridViewCellEventArgs(5, 3)}))
        Assert.True(Clicking.AsyncWaitHandle.WaitOne(10000))
        InUse.Stop()
        Assert.Equal(1, LogLines("Failure Starting Ethernet Thread for Port 4"))
        ' Both ports stay closed, and column 1 of their rows shows Closed.
        For Each Index As Integer In {2, 3}
            Assert.False(Ports(Index).IsOpen)
            Assert.Equal("Closed", Read(Function() M.grdPorts.Rows(Index).Cells(1).Value))
        Next
    End Sub
End Class
