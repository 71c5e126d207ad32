''' <summary>
''' Drives MainForm through its controls against the local MetarServer, started once on a free
''' loopback port. Each test gets a fresh instance that points METAR_SERVER at that server, resets
''' the shared settings to KDEN and EGLL with KDEN chosen, and builds a new form that is disposed
''' afterwards. Showing the form runs Load, which fetches. StopServer simulates an outage without
''' stopping the listener. The expected texts follow from the METAR records in metars.xml.
''' </summary>
Public Class MetarMonitorTests
    Implements IDisposable

    ''' <summary>
    ''' Binding to port 0 lets the system pick a free port, which is read back and released for the
    ''' listener.
    ''' </summary>
    Private Shared ReadOnly Server As String = "http://127.0.0.1:" & FreePort() & "/"
    ''' <summary>
    ''' Being Shared, this one listener serves every test in the class.
    ''' </summary>
    Private Shared ReadOnly Listener As HttpListener = MetarServer.Start(Server)
    Private ReadOnly Settings As Metar_Monitor.My.MySettings = Metar_Monitor.My.MySettings.Default
    Private ReadOnly Form As New MainForm()

    Public Sub New()
        ' The form field is already built at this point, but it reads the variable only when it
        ' fetches, which is on Show or later.
        Environment.SetEnvironmentVariable("METAR_SERVER", Server)
        ' The settings object is the shared default, so a reset keeps one test's changes from
        ' carrying into the next.
        Settings.Reset()
        Settings.Airports = New StringCollection From {"KDEN", "EGLL"}
        Settings.Airport = "KDEN"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    Private Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Private Shared Sub StopServer()
        ' A fresh free port has no listener, so the next fetch fails to connect while the shared
        ' server keeps running.
        Environment.SetEnvironmentVariable("METAR_SERVER", "http://127.0.0.1:" & FreePort() & "/")
    End Sub

    ' Raises a control's event the way a user's action does.
    Private Shared Sub Raise(target As Object, method As String)
        ' The protected On… method is called through reflection because these events have no
        ' public way to raise them, and the form's handlers then run as they would for a user.
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ' Lets the window manager carry out a change of the window's state.
    Private Shared Sub Settle()
        ' About a second of message pumping.
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    <Fact>
    Public Sub StartShowsTheSavedAirportsReportAndOptions()
        Settings.InHg = True
        Settings.Hpa = False
        Form.Show()
        Assert.Equal({"KDEN", "EGLL"}, Form.AirportBox.Items.Cast(Of String)())
        Assert.Equal("KDEN", Form.AirportBox.Text)
        Assert.StartsWith("KDEN 16 Dec 03:53Z", Form.ReportLabel.Text)
        Assert.Contains("Pressure 30.01 inHg", Form.ReportLabel.Text)
        Assert.True(Form.InHgItem.Checked)
        Assert.False(Form.HpaItem.Checked)
    End Sub

    <Fact>
    Public Sub AddingAnAirportKeepsItAndShowsItsReport()
        Settings.Airports.Clear()
        Form.Show()
        ' The second pass adds the same code again, to show that no duplicate is stored.
        For Each typed In {" kden ", "KDEN"}
            Form.AirportBox.Text = typed
            Form.AddButton.PerformClick()
        Next
        Assert.Equal({"KDEN"}, Settings.Airports.Cast(Of String)())
        Assert.Equal("KDEN", Settings.Airport)
        Assert.Contains("Wind 270° 15 kt gusting 25 kt", Form.ReportLabel.Text)
        Assert.Contains("Sky SCT 7000 ft", Form.ReportLabel.Text)
        Form.AirportBox.Text = " "
        Form.AddButton.PerformClick()
        Assert.Equal(1, Settings.Airports.Count)
        Assert.Equal("Enter an airport code.", Form.ReportLabel.Text)
    End Sub

    <Fact>
    Public Sub ChoosingAndRemovingAirports()
        Form.Show()
        ' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so the event is
        ' raised by hand below.
        Form.AirportBox.SelectedIndex = 1
        Raise(Form.AirportBox, "OnSelectionChangeCommitted")
        Assert.Equal("EGLL", Settings.Airport)
        Assert.StartsWith("EGLL", Form.ReportLabel.Text)
        Assert.Contains("Wind calm", Form.ReportLabel.Text)
        ' After the choice the box shows EGLL, so EGLL is the code removed.
        Form.RemoveButton.PerformClick()
        Assert.Equal({"KDEN"}, Settings.Airports.Cast(Of String)())
        Assert.Equal({"KDEN"}, Form.AirportBox.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub AnUnknownAirportAndADownServerEachShowALine()
        Form.Show()
        Form.AirportBox.Text = "XXXX"
        Form.AddButton.PerformClick()
        Assert.Equal("No METAR for XXXX.", Form.ReportLabel.Text)
        StopServer()
        ' The box still holds XXXX, so this repeats the same request, now against the stopped
        ' server.
        Form.AddButton.PerformClick()
        Assert.StartsWith("The weather server could not be reached", Form.ReportLabel.Text)
    End Sub

    <Fact>
    Public Sub EachUnitGroupConvertsTheShownReportWithoutFetching()
        Form.Show()
        Assert.Contains("Visibility 16.1 km", Form.ReportLabel.Text)
        Assert.Contains("Pressure 1016 hPa", Form.ReportLabel.Text)
        ' If a unit click fetched, the label would show the server error, so passing the asserts
        ' shows that only conversion happened.
        StopServer()
        Form.VisMilesItem.PerformClick()
        Assert.Contains("Visibility 10 mi", Form.ReportLabel.Text)
        For Each item In {Form.VisMtrsItem, Form.InHgItem, Form.WindMphItem, Form.TempFItem}
            item.PerformClick()
        Next
        Assert.Contains("Temperature 37.4 °F, dew point 15.8 °F", Form.ReportLabel.Text)
        Assert.Contains("Wind 270° 17 mph gusting 29 mph", Form.ReportLabel.Text)
        Assert.Contains("Visibility 16093 m", Form.ReportLabel.Text)
        Assert.Contains("Pressure 30.01 inHg", Form.ReportLabel.Text)
        Assert.Equal({False, False, True}, {Settings.VisMiles, Settings.VisKm, Settings.VisMtrs})
        Assert.Equal({True, False}, {Settings.InHg, Settings.Hpa})
        Assert.Equal({False, True}, {Settings.WindKts, Settings.WindMph})
        Assert.Equal({False, True}, {Settings.TempC, Settings.TempF})
    End Sub

    <Fact>
    Public Sub ATickShowsAChangedReportAndRestoresTheWindow()
        Settings.UpdateShow = True
        Form.Show()
        Form.WindowState = FormWindowState.Minimized
        Settle()
        ' This tick fetches the same KDEN report, so the window must stay minimized.
        Raise(Form.RefreshTimer, "OnTick")
        Settle()
        Assert.Equal(FormWindowState.Minimized, Form.WindowState)
        ' Changing the saved airport directly makes the next fetch return a different raw text,
        ' without a user action.
        Settings.Airport = "EGLL" ' the server now answers with another report
        Raise(Form.RefreshTimer, "OnTick")
        Assert.StartsWith("EGLL", Form.ReportLabel.Text)
        Settle()
        Assert.Equal(FormWindowState.Normal, Form.WindowState)
    End Sub

    <Fact>
    Public Sub AlwaysOnTopAndTheRefreshChoiceApplyAtOnce()
        Form.Show()
        Form.AlwaysOnTopItem.PerformClick()
        Assert.True(Form.TopMost)
        Assert.True(Settings.AlwaysOnTop)
        Form.Refresh15Item.PerformClick()
        Assert.Equal("15", Settings.RefreshTime)
        Assert.Equal(900000, Form.RefreshTimer.Interval)
        Assert.True(Form.RefreshTimer.Enabled)
    End Sub
End Class
