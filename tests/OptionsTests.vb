''' <summary>
''' Drives the Options dialog on the program's thread. The main form's setup button opens it, and
''' there is a single frmOptions instance. The first test edits meter 8 and port 4 and saves. Saving
''' reloads Ecms and Ports and refreshes both grids: serial 2468 is not 0, so the meter is enabled,
''' and port type item 0 makes port 4 a serial port, shown as COM7. Closing only hides the dialog,
''' so the next open returns the same undisposed instance. The second test saves empty fields and
''' reloads the stored settings: every list keeps its ten or five entries, an empty serial leaves
''' meter 9 disabled, and an empty port number reads as 0.
''' </summary>
Public Class OptionsTests
    Private Function OpenOptions() As frmOptions
        Run(Sub() M.btnSetup.PerformClick())
        Dim Options As frmOptions = Read(Function() Application.OpenForms.OfType(Of frmOptions).Single())
        Assert.True(Read(Function() Options.Visible))
        Return Options
    End Function

    <Fact>
    Public Sub SavedChangesAreWhatTheProgramReadsAndTheDialogOpensAgain()
        Dim Options As frmOptions = OpenOptions()
        Run(Sub()
                Options.txtEcm8SerialNumber.Text = "2468"
                Options.txtEcm8First.Text = "2"
                Options.txtEcm8Last.Text = "5"
                Options.cboPortType4.SelectedIndex = 0
                Options.txtPort4PortNumber.Text = "7"
                Options.btnSave.PerformClick()
            End Sub)
        Assert.False(Read(Function() Options.Visible))
        Assert.True(Ecms(7).Enabled)
        Assert.Equal(2468, Ecms(7).SerialNumber)
        Assert.Equal(2, Ecms(7).FirstChannel)
        Assert.Equal(5, Ecms(7).LastChannel)
        Assert.True(Ports(3).IsSerialPort)
        Assert.Equal(7, Ports(3).PortNumber)
        Assert.Equal("COM7", Read(Function() M.grdPorts.Rows(3).Cells(2).Value))
        Assert.Equal("2468", Read(Function() M.grdEcmData.Rows(7).Cells(1).Value))

        Run(Sub() Options.Close())
        Assert.False(Options.IsDisposed)
        Assert.Same(Options, OpenOptions())
        Run(Sub() Options.Close())
    End Sub

    <Fact>
    Public Sub EmptyFieldsSavedLeaveListsThatTheNextStartReads()
        Dim Options As frmOptions = OpenOptions()
        Run(Sub()
                Options.txtEcm9SerialNumber.Text = ""
                Options.txtEcm9Last.Text = ""
                Options.txtPort4PortNumber.Text = ""
                Options.btnSave.PerformClick()
            End Sub)
        Settings.Reload()
        For Each List As String In {Settings.EcmSerialNumbers, Settings.EcmEnableds, Settings.EcmFirstChannels, Settings.EcmLastChannels}
            Assert.Equal(10, List.Split(","c).Length)
        Next
        For Each List As String In {Settings.PortEnableds, Settings.PortIsSerialPorts, Settings.PortNumbers, Settings.PortOpenOnStartups}
            Assert.Equal(5, List.Split(","c).Length)
        Next
        GetEcmSettings()
        GetPortSettings()
        Assert.False(Ecms(8).Enabled)
        Assert.Equal(0, Ports(3).PortNumber)
    End Sub
End Class
