Imports System.Globalization
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Against the site that "bash start.sh test" starts, with rows that each test puts into its database.
Public Class MEWSChartTests
    ''' <summary>
    ''' The chart page on the local test site.
    ''' </summary>
    Friend Const PageUrl As String = "http://127.0.0.1:8080/NS/MEWSChart.aspx"
    ''' <summary>
    ''' Same 12-hour AM/PM format as the chart headings and the date fields.
    ''' </summary>
    Friend Const Format As String = "dd/MM/yyyy hh:mm:ss tt"
    Shared ReadOnly Client As New HttpClient()

    Friend Shared Sub Sql(ByVal text As String, ByVal ParamArray values() As Object)
        Using con As New NpgsqlConnection("Host=localhost;Database=mews;Username=mews;Password=mews")
            con.Open()
            Using cmd As New NpgsqlCommand(text, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ' Heart rate scores 2 up to 40, 1 from 41 to 50, 0 from 51; totals 0-1 are green, 2-3 orange, 4 and over red.
    Friend Shared Sub SetUpMasterData()
        ' One TRUNCATE clears the readings together with the tables they refer to, so each test
        ' starts from the same data.
        Sql("TRUNCATE vital_reading, mews_vital_range, mews_score, vital_type")
        ' Columns by position are id, name and order, so Temperature (order 1) shows before Heart
        ' Rate (order 2); Weight has no ranges and never appears.
        Sql("INSERT INTO vital_type VALUES (1, 'Heart Rate', 2), (2, 'Temperature', 1), (3, 'Weight', 3)")
        ' Temperature scores 0 from 0 to 38.4 and 2 from 38.5 to 45.
        Sql("INSERT INTO mews_vital_range (vt_id, mvr_from, mvr_to, mvr_score) VALUES (1, 0, 40, 2), (1, 41, 50, 1), (1, 51, 300, 0), (2, 0, 38.4, 0), (2, 38.5, 45, 2)")
        Sql("INSERT INTO mews_score (msc_score, msc_from, msc_to, msc_scorebgcolor, msc_scoreforecolor, msc_action) VALUES " &
            "('0-1', 0, 1, 'green', 'white', 'Routine'), ('2-3', 2, 3, 'orange', 'black', 'Inform nurse'), ('4+', 4, 99, 'red', 'white', 'Call doctor')")
    End Sub

    Friend Shared Sub AddReading(ByVal ipNo As String, ByVal vital As Integer, ByVal time As Date, ByVal value As Decimal)
        Sql("INSERT INTO vital_reading (ip_no, vt_id, vr_datetime, vr_value) VALUES (@p0, @p1, @p2, @p3)", ipNo, vital, time, value)
    End Sub

    Private Shared Function Open(ByVal ipNo As String) As String
        ' A plain GET, waited on synchronously.
        Return Client.GetStringAsync(PageUrl & "?Pt_No=P1&IpNo=" & ipNo & "&DoCode=D1").Result
    End Function

    ' Show [Alt+H] as the browser sends it: an async postback of UpdatePanel2 with the page's fields.
    Private Shared Function Search(ByVal page As String, ByVal fromText As String, ByVal toText As String, Optional ByVal height As String = "") As String
        ' Collects every named input that isn't a button, hidden state fields included, with the
        ' value the page rendered, so the postback carries the page's own state.
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(page, "<input[^>]*>")
            Dim name As Match = Regex.Match(input.Value, "name=""([^""]*)""")
            If name.Success And Not input.Value.Contains("type=""button""") Then fields(name.Groups(1).Value) = Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value
        Next
        fields("txtsearchfrom") = fromText
        fields("txtsearchto") = toText
        fields("hidheight") = height
        ' The value names the panel and the control that triggered it, as panel|control.
        fields("ScriptManager1") = "UpdatePanel2|btnsearch"
        fields("__EVENTTARGET") = "btnsearch"
        fields("__ASYNCPOST") = "true"
        Dim request As New HttpRequestMessage(HttpMethod.Post, PageUrl & "?Pt_No=P1&DoCode=D1") With {.Content = New FormUrlEncodedContent(fields)}
        ' Marks a partial-page request, so the reply holds only the updated panel rather than a
        ' full page.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return Client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Function

    Friend Shared Function Text(ByVal time As Date) As String
        Return time.ToString(Format, CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub OpeningAChartShowsTodaysReadingsAndTheLegend()
        SetUpMasterData()
        ' The 00:00:01 reading falls inside the default period; yesterday's 30 falls outside it.
        AddReading("IP-OPEN", 1, Date.Today.AddSeconds(1), 72)
        AddReading("IP-OPEN", 1, Date.Today.AddDays(-1), 30)
        Dim page As String = Open("IP-OPEN")
        ' The default period runs from 00:00:01 today, and the heading shows only the date for its
        ' end.
        Assert.Contains("MEWS Chart from " & Text(Date.Today.AddSeconds(1)) & " To " & Date.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), page)
        ' 72 lies in the 51-300 range and scores 0.
        Assert.Contains("<tr><td>Heart Rate</td><td>72 (0)</td></tr>", page)
        Assert.DoesNotContain("30 (2)", page)
        Assert.Contains("value=""" & Text(Date.Today.AddSeconds(1)) & """", page)
        ' Each legend row takes its band's colours, with the score cell first and the action below
        ' it.
        Assert.Matches("<tr style='background-color:orange;color:black;'><td class='dialogscore'[^>]*>2-3</td><td[^>]*><pre>Inform nurse</pre>", page)
        Assert.Contains("id=""btnprintmews""", page)
    End Sub

    <Fact>
    Public Sub ShowReloadsTheChartForThePeriodAndKeepsTheHeight()
        SetUpMasterData()
        ' At 09:00, 45 scores 1 and 38.5 scores 2, a total of 3 in the orange band; the 11:00
        ' reading lies after the 10:00 end.
        Dim day As Date = Date.Today.AddDays(-3)
        AddReading("IP-SEARCH", 1, day.AddHours(9), 45)
        AddReading("IP-SEARCH", 2, day.AddHours(9), 38.5D)
        AddReading("IP-SEARCH", 1, day.AddHours(11), 80)
        Dim result As String = Search(Open("IP-SEARCH"), Text(day), Text(day.AddHours(10)), "250")
        Assert.Contains("MEWS Chart from " & Text(day) & " To " & Text(day.AddHours(10)), result)
        Assert.Contains("<tr><td>Temperature</td><td>38.5 (2)</td></tr><tr><td>Heart Rate</td><td>45 (1)</td></tr>", result)
        Assert.Contains("<td style='background-color:orange;color:black;'>3</td>", result)
        Assert.DoesNotContain("80 (0)", result)
        ' The posted hidheight becomes the chart's height.
        Assert.Matches("id=""div_mewschartscroll"" style=""height:250px;""", result)
    End Sub

    <Fact>
    Public Sub ScoresAndBandsIncludeTheirBounds()
        SetUpMasterData()
        ' 40 is the top of 0-40 and scores 2 (orange total), and 41 is the bottom of 41-50 and
        ' scores 1 (green total).
        AddReading("IP-BOUNDS", 1, Date.Today.AddSeconds(1), 40)
        AddReading("IP-BOUNDS", 1, Date.Today.AddSeconds(2), 41)
        Dim page As String = Open("IP-BOUNDS")
        Assert.Contains("<tr><td>Heart Rate</td><td>40 (2)</td><td>41 (1)</td></tr>", page)
        Assert.Contains("<td style='background-color:orange;color:black;'>2</td><td style='background-color:green;color:white;'>1</td>", page)
    End Sub

    <Fact>
    Public Sub WithoutMasterDataTheChartAsksForIt()
        Const Warning As String = "ShowError('Warning','Please Configure MEWS Master Data To View Mews Chart')"
        SetUpMasterData()
        ' With no active band the page warns and hides the print and info buttons; then, with
        ' bands active again, missing ranges also bring the warning.
        Sql("UPDATE mews_score SET msc_active = false")
        Dim page As String = Open("IP-MASTER")
        Assert.Contains(Warning, page)
        Assert.DoesNotContain("id=""btnprintmews""", page)
        Assert.DoesNotContain("id=""btnshowinfo""", page)
        Sql("UPDATE mews_score SET msc_active = true")
        Sql("TRUNCATE mews_vital_range")
        Assert.Contains(Warning, Open("IP-MASTER"))
    End Sub

    <Fact>
    Public Sub WithoutReadingsInThePeriodThereIsNothingToPrint()
        SetUpMasterData()
        Dim page As String = Open("IP-NONE")
        ' No readings in the default period means a message instead of the chart, and no print
        ' button.
        Assert.Contains("Vitals not available for the selected period", page)
        Assert.DoesNotContain("id=""btnprintmews""", page)
    End Sub

    <Fact>
    Public Sub ShowChecksFromAndTo()
        SetUpMasterData()
        Dim page As String = Open("IP-CHECKS")
        Dim earlier As String = Text(Date.Today.AddDays(-1))
        ' An empty From, an empty To, and a From later than To each bring their own warning.
        Assert.Contains("ShowError('Warning','Must Enter From Date')", Search(page, "", earlier))
        Assert.Contains("ShowError('Warning','Must Enter To Date')", Search(page, earlier, ""))
        Assert.Contains("ShowError('Warning','From Date Cannot be greater than To Date')", Search(page, Text(Date.Today), earlier))
    End Sub
End Class
