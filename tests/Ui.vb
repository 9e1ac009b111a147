<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's state lives in a module, so the tests share one start of it: My.Application runs
''' frmMain on a thread of its own, and the tests call into that thread.
''' </summary>
Module Ui
    Private Started As Boolean

    ReadOnly Property Settings As Global.tenLannovioServer.My.MySettings
        Get
            Return Global.tenLannovioServer.My.MySettings.Default
        End Get
    End Property

    Sub Start()
        If Started Then Exit Sub
        Started = True
        Settings.Reset()
        Settings.BroadcastAddress = "127.0.0.1"
        Settings.Save() ' on disk, so that the first start's Upgrade and the tests' Reload keep it
        Dim UiThread As New Thread(Sub() Global.tenLannovioServer.My.MyProject.Application.Run(New String() {}))
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Assert.True(WaitFor(Function() M IsNot Nothing AndAlso M.tmrQ.Enabled, 20))
        Run(Sub()
            End Sub)
    End Sub

    ''' <summary>Runs the action on the program's thread and waits for it.</summary>
    Sub Run(Action As Action)
        Start()
        M.Invoke(Action)
    End Sub

    Function Read(Of T)(Getter As Func(Of T)) As T
        Start()
        Return CType(M.Invoke(Getter), T)
    End Function

    Function WaitFor(Condition As Func(Of Boolean), Optional Seconds As Integer = 10) As Boolean
        Dim Until As Date = Now.AddSeconds(Seconds)
        Do Until Condition()
            If Now > Until Then Return False
            Thread.Sleep(50)
        Loop
        Return True
    End Function

    Function LogLines(Text As String) As Integer
        Return Read(Function() M.lstLog.Items.Cast(Of String).Count(Function(l) l.Contains(Text)))
    End Function
End Module
