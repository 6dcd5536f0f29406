'Each job of shared/JOBS.md through Time_Synch's own buttons, on the host stand-ins of stubs/:
'stubs/ first on PATH and a folder named "C:\" in a new working directory for each test.
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Climbs four folders up from the test binaries to reach the repository's stubs folder, so the
    ''' build output's layout decides where this resolves.
    ''' </summary>
    Private Shared ReadOnly Stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs"))
    ''' <summary>
    ''' Read once, so each constructor prepends Stubs to the original PATH rather than to a PATH
    ''' that already has it.
    ''' </summary>
    Private Shared ReadOnly HostPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>
    ''' A fresh random temporary folder for each test, since xUnit makes a new instance per test.
    ''' Dispose deletes it.
    ''' </summary>
    Private ReadOnly Host As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    ''' <summary>
    ''' Set by Answer's timer to the text of each Alert it clicks, so after a click it holds the
    ''' last title.
    ''' </summary>
    Private AlertTitle As String = ""
    ''' <summary>
    ''' The one answering timer, kept so that a new Answer or Dispose can stop it.
    ''' </summary>
    Private Clicker As Timer

    Public Sub New()
        ' Off Windows, Combine treats "C:\" as a relative name, so this makes a folder of that
        ' name inside Host.
        IO.Directory.CreateDirectory(IO.Path.Combine(Host, "C:\"))
        Environment.CurrentDirectory = Host
        ' Putting Stubs first means its commands are found before host commands of the same name.
        Environment.SetEnvironmentVariable("PATH", Stubs & IO.Path.PathSeparator & HostPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clicker?.Stop()
        ' Clears the zone that GetTimeZone_ShowsTheBias sets, so later tests see the system zone.
        Environment.SetEnvironmentVariable("TZ", Nothing)
        IO.Directory.Delete(Host, True)
    End Sub

    'Clicks the named buttons of the next Alerts that open, one each, as a user would, and keeps
    'the title of the last one clicked
    Private Sub Answer(ParamArray ButtonNames_ As String())
        ' A previous Answer still ticking would click this call's Alerts with its own names.
        Clicker?.Stop()
        Dim Buttons As New Queue(Of String)(ButtonNames_)
        ' The timer ticks in the message loop that a modal Alert keeps running, so it can reach a
        ' dialog the test is blocked on.
        Dim Timer_ As New Timer With {.Interval = 200}
        AddHandler Timer_.Tick,
            Sub()
                ' Each tick answers at most one visible Alert. With none open, the queue is left
                ' unchanged.
                For Each OpenForm As Form In Application.OpenForms
                    If TypeOf OpenForm Is Alert AndAlso OpenForm.Visible Then
                        AlertTitle = OpenForm.Text
                        Dim ButtonName As String = Buttons.Dequeue()
                        ' Stopping once the last name is taken means no later tick dequeues an
                        ' empty queue. Answer("OK_Button", "OK_Button") clicks two Alerts and then
                        ' stops.
                        If Buttons.Count = 0 Then Timer_.Stop()
                        ' The name is looked up among the Alert's top-level controls; an unknown
                        ' name gives Nothing and the click fails.
                        CType(OpenForm.Controls(ButtonName), Button).PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        Clicker = Timer_
        Clicker.Start()
    End Sub

    Private Function OpenProgram() As Time_Synch
        Dim Program As New Time_Synch
        Program.Show()
        Return Program
    End Function

    Private Function Click(Program As Time_Synch, ButtonName_ As String) As String
        ' PerformClick runs the handler before returning, so OutputTB already holds its result.
        ' Any Alert it opens must be answered through Answer first.
        CType(Program.Controls(ButtonName_), Button).PerformClick()
        Return Program.Controls("OutputTB").Text
    End Function

    Private Function SetServer(Program As Time_Synch, Server_ As String) As String
        Program.Controls("IpTB").Text = Server_
        Return Click(Program, "SetClockButton")
    End Function

    <Fact>
    Public Sub Start_ShowsVersion()
        Dim Program = OpenProgram()
        Assert.Equal("Time Synch", Program.Text)
        Assert.Equal("Version: 1.0.1", Program.Controls("Label10").Text)
    End Sub

    <Fact>
    Public Sub Alert_OkCancel_GivesTheButtonsResult()
        ' Cancel_Button must give Cancel and OK_Button must give OK. AlertTitle confirms that this
        ' dialog was the one clicked.
        For Each Choice In {"Cancel_Button", "OK_Button"}
            Dim Question As New Alert With {.Title = "Restart", .AlertType = Alert.AlertTypes.Question,
                                            .ButtonOptions = Alert.ButtonType.OK_CANCEL}
            Answer(Choice)
            Dim Result = Question.ShowDialog()
            Assert.Equal("Restart", AlertTitle)
            Assert.Equal(If(Choice = "OK_Button", DialogResult.OK, DialogResult.Cancel), Result)
            Question.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub SetServer_SavesOnlyAValidAddress()
        Dim Program = OpenProgram()
        Assert.Contains("The command completed successfully.", SetServer(Program, "127.0.0.1"))
        Assert.Equal("Invalid server address !!!", SetServer(Program, "bad host;x"))
        ' The status check asks about the IP address; declining keeps IpTB. The source must still
        ' be the first, valid address.
        Answer("Cancel_Button")
        Assert.Contains("Source: 127.0.0.1,0x8", Click(Program, "StatusButton"))
    End Sub

    <Fact>
    Public Sub CheckStatus_OffersToCopyTheServerIp()
        Dim Program = OpenProgram()
        SetServer(Program, "127.0.0.1")
        ' OK copies the status's source IP into IpTB, while Cancel leaves the typed "other".
        For Each Choice In {"OK_Button", "Cancel_Button"}
            Program.Controls("IpTB").Text = "other"
            Answer(Choice)
            Assert.Contains("(source IP:  127.0.0.1)", Click(Program, "StatusButton"))
            Assert.Equal("IP Address", AlertTitle)
            Assert.Equal(If(Choice = "OK_Button", "127.0.0.1", "other"), Program.Controls("IpTB").Text)
        Next
    End Sub

    <Fact>
    Public Sub GetTimeZone_ShowsTheBias()
        ' The bias is UTC minus local time: Kolkata is 5h30 ahead, so 0 − 330 = −330 minutes.
        Environment.SetEnvironmentVariable("TZ", "Asia/Kolkata")
        Assert.Contains("Bias: -330min", Click(OpenProgram(), "TimeZoneButton"))
    End Sub

    <Fact>
    Public Sub ReSynch_NeedsAServer()
        Dim Program = OpenProgram()
        Assert.Contains("no time data was available", Click(Program, "SynchButton"))
        SetServer(Program, "127.0.0.1")
        Assert.Contains("The command completed successfully.", Click(Program, "SynchButton"))
        Answer("Cancel_Button")
        Dim Status = Click(Program, "StatusButton")
        Assert.Contains("Last Successful Sync Time: ", Status)
        Assert.DoesNotContain("unspecified", Status)
    End Sub

    <Fact>
    Public Sub RestartService_OnlyWhenConfirmed()
        Dim Program = OpenProgram()
        Answer("Cancel_Button")
        Assert.Equal("", Click(Program, "RestartButton"))
        'the second restart finds the service running; the second OK would close an Exception alert
        For Each Restart In {1, 2}
            ' Two answers: one for the confirmation, and one spare for an Exception alert.
            Answer("OK_Button", "OK_Button")
            Assert.Equal("Time service is restarted !!!", Click(Program, "RestartButton"))
            Assert.Equal("Restart", AlertTitle)
        Next
    End Sub

    <Fact>
    Public Sub Errors_NoCmd_ShowsTheExceptionAlert()
        ' PATH holding only the empty Host folder finds no command, so the program shows its
        ' Exception alert.
        Environment.SetEnvironmentVariable("PATH", Host)
        Answer("OK_Button")
        Assert.Equal("Error Occur !!!", Click(OpenProgram(), "TimeZoneButton"))
        Assert.Equal("Exception", AlertTitle)
    End Sub
End Class
