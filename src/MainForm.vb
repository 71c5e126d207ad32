''' <summary>
''' Keeps a list of airport codes in the user settings, fetches the latest METAR for the chosen one
''' from an XML data server and shows it decoded in a label, in units picked from menus. Load
''' restores the list, the menu check marks and the refresh timer from the settings, then fetches.
''' Adding or choosing an airport, and each timer tick, goes through Fetch, which stores the result
''' in the Report field. ShowReport redraws only from that field, so a unit change converts the
''' shown report without a new request. A unit menu item's name without "Item" is also the name of
''' its Boolean setting, so each such item needs a matching setting.
''' </summary>
Public Class MainForm

    Private Report As responseDataMETAR

    Friend Shared Function FetchMetar(airport As String) As responseDataMETAR
        ' The METAR_SERVER environment variable overrides the public endpoint, and the tests use
        ' it to point at a local server.
        Dim server = If(Environment.GetEnvironmentVariable("METAR_SERVER"), "https://aviationweather.gov/api/data/dataserver")
        ' The query asks only for the most recent METAR of the last three hours, and the code is
        ' escaped so that spaces or symbols cannot break the URL.
        Using client As New Net.WebClient(), answer = client.OpenRead(server & "?dataSource=metars&requestType=retrieve&format=xml&hoursBeforeNow=3&mostRecent=true&stationString=" & Uri.EscapeDataString(airport))
            ' An answer with no METAR element, such as one for an unknown station, gives Nothing.
            ' Network and XML errors are not caught here and reach the caller.
            Return CType(New XmlSerializer(GetType(response)).Deserialize(answer), response).data.METAR?.FirstOrDefault()
        End Using
    End Function

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On a first run the saved list can be Nothing, so one is created before Contains, Add and
        ' Remove use it.
        If My.Settings.Airports Is Nothing Then My.Settings.Airports = New Specialized.StringCollection()
        For Each code In My.Settings.Airports
            AirportBox.Items.Add(code)
        Next
        AirportBox.Text = My.Settings.Airport
        For Each group In {PressureMenu, VisibilityMenu, WindMenu, TemperatureMenu}
            For Each item As ToolStripMenuItem In group.DropDownItems
                ' For example, VisKmItem takes its check mark from the setting VisKm.
                item.Checked = My.Settings(item.Name.Replace("Item", ""))
            Next
        Next
        ShowOnUpdateItem.Checked = My.Settings.UpdateShow
        SoundOnUpdateItem.Checked = My.Settings.UpdateSound
        AlwaysOnTopItem.Checked = My.Settings.AlwaysOnTop
        TopMost = My.Settings.AlwaysOnTop
        StartTimer()
        ' When no airport is saved, nothing is fetched at start.
        If My.Settings.Airport <> "" Then Fetch()
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        ' Trimming and upper-casing make " kden " and "KDEN" the same entry, and the Contains
        ' check below keeps the list free of duplicates.
        Dim code = AirportBox.Text.Trim().ToUpper()
        If code = "" Then
            ReportLabel.Text = "Enter an airport code."
            Return
        End If
        If Not My.Settings.Airports.Contains(code) Then
            My.Settings.Airports.Add(code)
            AirportBox.Items.Add(code)
        End If
        AirportBox.SelectedItem = code
        My.Settings.Airport = code
        Fetch()
    End Sub

    Private Sub AirportBox_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles AirportBox.SelectionChangeCommitted
        My.Settings.Airport = AirportBox.SelectedItem
        Fetch()
    End Sub

    Private Sub RemoveButton_Click(sender As Object, e As EventArgs) Handles RemoveButton.Click
        ' Whatever is typed in the box is removed. Settings.Airport and the shown report stay as
        ' they are.
        Dim code = AirportBox.Text
        My.Settings.Airports.Remove(code)
        AirportBox.Items.Remove(code)
    End Sub

    Private Sub Fetch()
        Try
            Report = FetchMetar(My.Settings.Airport)
            If Report Is Nothing Then ReportLabel.Text = "No METAR for " & My.Settings.Airport & "." Else ShowReport()
        Catch ex As Exception
            ' Clearing the report stops a later unit change from redrawing an old report, and
            ' gives the timer tick a Nothing to test for.
            Report = Nothing
            ReportLabel.Text = "The weather server could not be reached: " & ex.Message
        End Try
    End Sub

    Private Sub ShowReport()
        If Report Is Nothing Then Return
        With Report
            ReportLabel.Text = String.Join(vbCrLf,
                .station_id & " " & .observation_time.ToUniversalTime().ToString("dd MMM HH:mm") & "Z",
                "Temperature " & Temperature(.temp_c) & ", dew point " & Temperature(.dewpoint_c),
                "Wind " & If(.wind_speed_kt = 0, "calm", .wind_dir_degrees & "° " & Speed(.wind_speed_kt) & If(.wind_gust_kt > 0, " gusting " & Speed(.wind_gust_kt), "")),
                "Visibility " & If(My.Settings.VisMiles, .visibility_statute_mi & " mi", If(My.Settings.VisKm, Format(.visibility_statute_mi * 1.609344D, "0.#") & " km", Format(.visibility_statute_mi * 1609.344D, "0") & " m")),
                "Pressure " & If(My.Settings.InHg, .altim_in_hg & " inHg", Format(.altim_in_hg * 33.8639D, "0") & " hPa"),
                "Sky " & .sky_condition?.sky_cover & " " & .sky_condition?.cloud_base_ft_agl & " ft",
                "Flight category " & .flight_category,
                .raw_text)
        End With
    End Sub

    Private Function Temperature(celsius As Decimal) As String
        ' For example, 3 °C × 9 / 5 + 32 gives 37.4 °F.
        Return If(My.Settings.TempF, Format(celsius * 9 / 5 + 32, "0.#") & " °F", celsius & " °C")
    End Function

    Private Function Speed(knots As Byte) As String
        ' For example, 15 kt × 1.15078 = 17.26 is shown as 17 mph, and 25 kt becomes 29 mph.
        Return If(My.Settings.WindMph, Format(knots * 1.15078, "0") & " mph", knots & " kt")
    End Function

    Private Sub UnitItem_Click(sender As Object, e As EventArgs) Handles InHgItem.Click, HpaItem.Click, VisMilesItem.Click, VisKmItem.Click, VisMtrsItem.Click, WindKtsItem.Click, WindMphItem.Click, TempCItem.Click, TempFItem.Click
        ' The loop walks the items of the menu that holds the clicked item, so exactly one item
        ' per group ends up checked and every setting in that group is rewritten.
        For Each item As ToolStripMenuItem In sender.Owner.Items
            item.Checked = item Is sender
            My.Settings(item.Name.Replace("Item", "")) = item.Checked
        Next
        ShowReport()
    End Sub

    Private Sub RefreshItem_Click(sender As Object, e As EventArgs) Handles Refresh5Item.Click, Refresh10Item.Click, Refresh15Item.Click, Refresh30Item.Click, Refresh60Item.Click
        ' Clicking the interval that is already checked empties RefreshTime, which turns
        ' refreshing off. Otherwise the leading number of the item's text is stored, for example
        ' "15".
        My.Settings.RefreshTime = If(sender.Checked, "", Val(sender.Text).ToString())
        StartTimer()
    End Sub

    Private Sub StartTimer()
        For Each item As ToolStripMenuItem In RefreshMenu.DropDownItems
            ' Only the item whose leading number equals the saved time is checked, so none is
            ' checked when refreshing is off.
            item.Checked = Val(item.Text).ToString() = My.Settings.RefreshTime
        Next
        ' Minutes become milliseconds, for example 15 → 900000. The guard keeps CInt from being
        ' given empty text.
        If My.Settings.RefreshTime <> "" Then RefreshTimer.Interval = CInt(My.Settings.RefreshTime) * 60000
        RefreshTimer.Enabled = My.Settings.RefreshTime <> ""
    End Sub

    Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        ' The raw text from before the fetch shows whether the tick brought a new report.
        Dim shown = Report?.raw_text
        Fetch()
        ' A failed fetch or an unchanged report neither restores the window nor plays a sound.
        If Report Is Nothing OrElse Report.raw_text = shown Then Return
        If My.Settings.UpdateShow Then
            If WindowState = FormWindowState.Minimized Then WindowState = FormWindowState.Normal
            Activate()
        End If
        If My.Settings.UpdateSound Then Media.SystemSounds.Asterisk.Play()
    End Sub

    Private Sub CheckItem_Click(sender As Object, e As EventArgs) Handles ShowOnUpdateItem.Click, SoundOnUpdateItem.Click, AlwaysOnTopItem.Click
        ' All three settings are read back from the items' current check marks, so a click on any
        ' one of them rewrites all three.
        My.Settings.UpdateShow = ShowOnUpdateItem.Checked
        My.Settings.UpdateSound = SoundOnUpdateItem.Checked
        My.Settings.AlwaysOnTop = AlwaysOnTopItem.Checked
        TopMost = AlwaysOnTopItem.Checked
    End Sub
End Class
