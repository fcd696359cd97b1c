Imports System.Configuration
Imports System.Globalization
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core

    Public Class MewsChartBLL

        Private Function GetData(ByVal sql As String, ByVal ParamArray values() As Object) As DataSet
            Dim ds As New DataSet
            Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("MEWS").ConnectionString)
                Using cmd As New NpgsqlCommand(sql, con)
                    For i As Integer = 0 To values.Length - 1
                        cmd.Parameters.AddWithValue("p" & i, values(i))
                    Next
                    Using da As New NpgsqlDataAdapter(cmd)
                        da.Fill(ds)
                    End Using
                End Using
            End Using
            Return ds
        End Function

        Public Function GetMewsParam() As String
            ' Comma-separated ids of the vital types that have at least one score range, ordered
            ' by vt_order and then vt_id; with the tests' data, vitals 2 and 1 have ranges and
            ' give "2,1".
            Return GetData("SELECT string_agg(vt_id::text, ',' ORDER BY vt_order, vt_id) FROM vital_type WHERE vt_id IN (SELECT vt_id FROM mews_vital_range)").Tables(0).Rows(0)(0).ToString()
        End Function

        Public Function CheckMewsChartConfig() As String
            ' Returns "True" or "False", the text of the EXISTS result.
            Return GetData("SELECT EXISTS (SELECT 1 FROM mews_vital_range)").Tables(0).Rows(0)(0).ToString()
        End Function

        Public Function CheckMewsScoreConfig(ByVal status As String) As String
            ' status must read as a Boolean such as "True" or "false"; any other text makes
            ' Boolean.Parse throw a FormatException.
            Return GetData("SELECT EXISTS (SELECT 1 FROM mews_score WHERE msc_active = @p0)", Boolean.Parse(status)).Tables(0).Rows(0)(0).ToString()
        End Function

        Public Function GetMewsInfo() As DataTable
            ' Only active bands, sorted by ascending lower bound, which is the order
            ' GetContentToDisplay uses when it takes the first band that holds a total.
            Return GetData("SELECT msc_score, msc_scorebgcolor, msc_scoreforecolor, msc_action, msc_from, msc_to FROM mews_score WHERE msc_active ORDER BY msc_from").Tables(0)
        End Function

        Public Function GetVitalTypes(ByVal ipNo As String, ByVal fromDate As Date, ByVal toDate As Date, ByVal vitalIds As String) As DataSet
            ' Tables(0) holds the requested vitals in display order; Tables(1) holds the patient's
            ' readings of those vitals in the period, both ends included, sorted by time and then
            ' id, and @p0 is used by both statements.
            Return GetData("SELECT vt_id, vt_name FROM vital_type WHERE vt_id = ANY (string_to_array(@p0, ',')::integer[]) ORDER BY vt_order, vt_id;" &
                           "SELECT vt_id, vr_datetime, vr_value FROM vital_reading WHERE ip_no = @p1 AND vr_datetime BETWEEN @p2 AND @p3" &
                           " AND vt_id = ANY (string_to_array(@p0, ',')::integer[]) ORDER BY vr_datetime, vr_id", vitalIds, ipNo, fromDate, toDate)
        End Function

        ' The chart's rows: the reading times, a row for each vital with its value and score, and the total in its band's colours.
        Public Function GetContentToDisplay(ByVal vitaltypes As DataTable, ByVal readings As DataTable, ByRef hasdata As Boolean) As String
            ' Sorted by lower bound, so the first range of a vital that holds the value decides
            ' its score.
            Dim ranges As DataTable = GetData("SELECT vt_id, mvr_from, mvr_to, mvr_score FROM mews_vital_range ORDER BY mvr_from").Tables(0)
            Dim bands As DataTable = GetMewsInfo()
            ' Each distinct reading time becomes one column, in first-seen order, which is time
            ' order because the readings arrive sorted by vr_datetime.
            Dim times As New List(Of Date)
            For Each reading As DataRow In readings.Rows
                If Not times.Contains(reading("vr_datetime")) Then times.Add(reading("vr_datetime"))
            Next
            ' One total per column, sharing its index with times.
            Dim totals(times.Count - 1) As Integer
            ' Column headings use a 12-hour clock with AM/PM, e.g. 03/05/2024 09:00:00 AM.
            Dim content As String = "<tr><th>Date/Time</th>"
            For Each time As Date In times
                content = content & "<th>" & time.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & "</th>"
            Next
            content = content & "</tr>"
            ' Stays False unless some vital has a reading at some listed time, so empty readings
            ' leave it False.
            hasdata = False
            For Each vital As DataRow In vitaltypes.Rows
                content = content & "<tr><td>" & vital("vt_name") & "</td>"
                ' A vital with no reading at a time gets a blank cell; if it has two readings at
                ' the same time, only the first is shown and counted.
                For i As Integer = 0 To times.Count - 1
                    Dim cell As String = ""
                    For Each reading As DataRow In readings.Rows
                        If reading("vt_id") = vital("vt_id") And reading("vr_datetime") = times(i) Then
                            ' A value outside all of the vital's ranges, or a vital with no
                            ' ranges, scores 0; bounds are inclusive, so with the tests' heart
                            ' rate ranges 40 scores 2 and 41 scores 1.
                            Dim score As Integer = 0
                            For Each range As DataRow In ranges.Rows
                                If range("vt_id") = vital("vt_id") And reading("vr_value") >= range("mvr_from") And reading("vr_value") <= range("mvr_to") Then
                                    score = range("mvr_score")
                                    Exit For
                                End If
                            Next
                            ' Scores at one time add up, e.g. temperature 38.5 scoring 2 plus
                            ' heart rate 45 scoring 1 gives a total of 3.
                            totals(i) += score
                            cell = reading("vr_value") & " (" & score & ")"
                            hasdata = True
                            Exit For
                        End If
                    Next
                    content = content & "<td>" & cell & "</td>"
                Next
                content = content & "</tr>"
            Next
            content = content & "<tr><td>MEWS Score</td>"
            For Each total As Integer In totals
                Dim style As String = ""
                For Each band As DataRow In bands.Rows
                    ' Bounds are inclusive and the lowest matching band wins; a total that no band
                    ' holds gets no style, e.g. with the tests' bands 3 is orange on black and 1
                    ' is green on white.
                    If total >= band("msc_from") And total <= band("msc_to") Then
                        style = " style='background-color:" & band("msc_scorebgcolor") & ";color:" & band("msc_scoreforecolor") & ";'"
                        Exit For
                    End If
                Next
                content = content & "<td" & style & ">" & total & "</td>"
            Next
            Return content & "</tr>"
        End Function
    End Class
End Namespace
