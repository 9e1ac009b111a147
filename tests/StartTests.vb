''' <summary>
''' Checks the program after the single start that Ui.Start shares with every test. Start must show
''' the main window with ten meter rows and five port rows, labelled from 1 as two digits, so index
''' 4 shows "05". It must give every slot a processor, read port 5 as TCP 8004 and meter 10 as
''' disabled with last channel 7, and log Processing Started once. Closing the main window only
''' hides it, and the tray's Restore item shows it again. With debug off nothing is written; level 0
''' keeps Notices, level 1 adds ControlComm, and received packets appear only at level 2, so indices
''' 1 and 2 print as Port 2 ECM 3.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheGridsAndReadsTheSettings()
        Ui.Start()
        Assert.True(Read(Function() M.Visible))
        Assert.Equal(10, Read(Function() M.grdEcmData.Rows.Count))
        Assert.Equal(5, Read(Function() M.grdPorts.Rows.Count))
        Assert.Equal("TCP 8004", Read(Function() M.grdPorts.Rows(4).Cells(2).Value))
        Assert.Equal("05", Read(Function() M.grdPorts.Rows(4).Cells(0).Value))
        Assert.Equal("09", Read(Function() M.grdEcmData.Rows(8).Cells(0).Value))
        Assert.All(Ports, Sub(p) Assert.NotNull(p.Processor))
        Assert.All(Ecms, Sub(e) Assert.NotNull(e.Processor))
        Assert.True(Ports(4).Enabled)
        Assert.False(Ports(4).IsSerialPort)
        Assert.Equal(8004, Ports(4).PortNumber)
        Assert.False(Ecms(9).Enabled)
        Assert.Equal(7, Ecms(9).LastChannel)
        Assert.Equal(1, LogLines("Processing Started"))
        Assert.False(Settings.TimeToUpgradeSettings)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowHidesItToTheTrayAndRestoreShowsIt()
        Run(Sub() M.Close())
        Assert.False(Read(Function() M.Visible))
        Assert.False(M.IsDisposed)
        Run(Sub() M.mnuRestore.PerformClick())
        Assert.True(Read(Function() M.Visible))
    End Sub

    <Fact>
    Public Sub DebugLogIsWrittenByLevelOnlyWhileDebugIsOn()
        Ui.Start()
        Dim Packet() As Byte = {&HFE, &HFF, 3}
        File.Delete(DebugFn)
        Settings.DebugOn = False
        tenDebug("off notice", LogSeverity.Notices)
        Assert.False(File.Exists(DebugFn))
        Settings.DebugOn = True
        Settings.DebugLevel = 0
        tenDebug("few notice", LogSeverity.Notices)
        tenDebug("few control", LogSeverity.ControlComm)
        DisplayReceivedLine(Packet, 3, 0, 0)
        Settings.DebugLevel = 1
        tenDebug("more control", LogSeverity.ControlComm)
        DisplayReceivedLine(Packet, 3, 0, 0)
        Settings.DebugLevel = 2
        DisplayReceivedLine(Packet, 3, 1, 2)
        Assert.True(WaitFor(Function() Read(Function() M.lblDebugWarning.Visible)))
        Settings.DebugOn = False
        Assert.True(WaitFor(Function() Not Read(Function() M.lblDebugWarning.Visible)))
        Dim Log As String = File.ReadAllText(DebugFn)
        Assert.Contains("few notice", Log)
        Assert.DoesNotContain("few control", Log)
        Assert.Contains("more control", Log)
        Assert.Single(Log.Split(ControlChars.Lf).Where(Function(l) l.Contains("FE FF 03")))
        Assert.Contains("Port 2 ECM 3 (3 bytes): FE FF 03", Log)
    End Sub
End Class
