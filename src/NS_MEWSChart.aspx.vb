Imports System.Web.UI
Imports System.Web.SessionState
Imports Cylaza.Sysatro.CAS.Core
Imports System.Web.UI.WebControls
Imports Cylaza.Sysatro.CAS.Domain
Imports System.Globalization

Partial Public Class NS_MEWSChart
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    ''' <summary>
    ''' The helper objects are instance fields, so each page instance creates its own; nothing is
    ''' shared between requests through them.
    ''' </summary>
    Dim _genFun As New GenFunction
    Dim _settings As New SettingsBLL
    Dim _DoctorSettings As New DoctorSettingsDto
    Dim _MewsChartBLL As New MewsChartBLL

    ''' <summary>
    ''' Runs only when the request carries an IpNo, and it stores the query values in hidden fields.
    ''' Later postbacks, such as the search button, read the patient and settings from those fields
    ''' instead of the query string. On a postback, only the saved scroll height is reapplied.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not IsPostBack Then
                If Not IsNothing(Request.Item("IpNo")) Then
                    hdnallvitalreq.Value = _MewsChartBLL.GetMewsParam()
                    hidipno.Value = Request.Item("IpNo")
                    hiddocode.Value = Request.Item("DoCode")
                    ' The column limit defaults to 18 when the query value is missing or empty. VB
                    ' compares Nothing = "" as True, so a missing value takes the default branch
                    ' without throwing. IIf evaluates both branches either way.
                    hidcol_limit.Value = IIf(IsNothing(Request.Item("TotalDateColumnPage")) Or Request.Item("TotalDateColumnPage") = "", 18, Request.Item("TotalDateColumnPage"))
                    hdnCurrentDate.Value = _genFun.GetDateString(Date.Now, "dd/MM/yyyy")
                    hidchartstatus.Value = _MewsChartBLL.CheckMewsChartConfig()
                    hidchartscorestatus.Value = _MewsChartBLL.CheckMewsScoreConfig("True")

                    ' The flags are compared as text. They stay in hidden fields, so
                    ' btnsearch_Click reuses this check without calling the configuration methods
                    ' again.
                    If hidchartstatus.Value = "True" And hidchartscorestatus.Value = "True" Then
                        Loaddata(Request.Item("IpNo"))
                        LoadMewsInfo()
                    Else
                        btnprintmews.Visible = False
                        btnshowinfo.Visible = False
                        RunScript("ShowError('Warning','Please Configure MEWS Master Data To View Mews Chart');", True)
                    End If

                End If
            Else
                ' A non-empty hidheight posted back becomes the pixel height of the scroll div.
                ' For example, "450" gives height:450px.
                If (hidheight.Value <> "") Then
                    div_mewschartscroll.Style.Add("height", hidheight.Value & "px")
                End If
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("Page_Load:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the score legend as an HTML table, one row per score. Each row uses that score's
    ''' background and fore colors, and the action text sits in a pre so its line breaks are kept.
    ''' An empty result leaves the "No Data To Display" text. The function returns True whenever it
    ''' completes.
    ''' </summary>
    Private Function LoadMewsInfo() As Boolean
        Dim dt As DataTable = _MewsChartBLL.GetMewsInfo()
        Dim strtable As String = "No Data To Display"
        If dt.Rows.Count > 0 Then
            strtable = "<center><table border='0' cellspacing='0' cellpadding='4' style='width:100%;border:1px solid grey;border-collapse:collapse;'>"
            For Each row As DataRow In dt.Rows
                strtable = strtable & "<tr style='background-color:" & row("MSC_SCOREBGCOLOR") & ";color:" & row("MSC_SCOREFORECOLOR") & ";'>"
                strtable = strtable & "<td class='dialogscore' style='border:1px solid white;'>" & row("MSC_SCORE") & "</td>"
                strtable = strtable & "<td style='border:1px solid white;'><pre>" & row("MSC_ACTION") & "</pre></td></tr>"
            Next
            strtable = strtable & "</table></center>"
        End If
        Mewsdialog.InnerHtml = strtable
        Return True
    End Function

    ''' <summary>
    ''' With both date texts supplied, the range is parsed from them. Otherwise it runs from the
    ''' start of today to now, and that default range is written back into the search boxes so a
    ''' later search starts from it.
    ''' </summary>
    Private Function Loaddata(ByVal ip_no As String, Optional ByVal fromdatetxt As String = "", Optional ByVal todatetxt As String = "") As Boolean
        Dim vitaltypesorted As DataTable
        Dim vitaltypes As DataTable
        Dim hasdata As Boolean = True
        Dim chartcontent As String
        Dim todate As New Date
        Dim fromdate As New Date
        Dim currentdate As String
        Dim fromdatestr As String = ""
        Dim todatestr As String = ""
        Dim mewsrec As DataSet
        Try
            If fromdatetxt <> "" And todatetxt <> "" Then
                _genFun.ConvertToDate(fromdatetxt, fromdate, "dd/MM/yyyy hh:mm:ss tt")
                _genFun.ConvertToDate(todatetxt, todate, "dd/MM/yyyy hh:mm:ss tt")
            Else
                currentdate = DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                fromdatestr = currentdate & " 00:00:01 AM"
                _genFun.ConvertToDate(fromdatestr, fromdate, "dd/MM/yyyy hh:mm:ss tt")
                todatestr = DateTime.Now.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                _genFun.ConvertToDate(todatestr, todate, "dd/MM/yyyy hh:mm:ss tt")
                txtsearchfrom.Value = fromdate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                txtsearchto.Value = todate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
            End If
            ' The returned DataSet must hold at least two tables: table 0 gives the vital types
            ' and table 1 their sorted form. Both are passed to GetContentToDisplay to produce the
            ' table body.
            mewsrec = _MewsChartBLL.GetVitalTypes(ip_no, fromdate, todate, hdnallvitalreq.Value)
            vitaltypes = mewsrec.Tables(0)
            vitaltypesorted = mewsrec.Tables(1)

            Dim strDiv As String = "<table id='tblvitaltype' class='mewsdata table' cellpadding='0'>"
            chartcontent = ""
            ' The chart is rendered and printing enabled only when both tables have rows.
            ' Otherwise the chart area is cleared and the print button hidden.
            If vitaltypesorted.Rows.Count > 0 And vitaltypes.Rows.Count > 0 Then
                chartcontent = _MewsChartBLL.GetContentToDisplay(vitaltypes, vitaltypesorted, hasdata)
                div_mewschartscroll.InnerHtml = strDiv & chartcontent & "</table>"
                datatext.InnerHtml = "MEWS Chart from " & fromdate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture) & " To " & todate.ToString("dd/MM/yyyy hh:mm:ss tt", CultureInfo.InvariantCulture)
                btnprintmews.Visible = True
            Else
                div_mewschartscroll.InnerHtml = ""
                ' An empty first table means no MEWS data at all. A filled first table with an
                ' empty second table means no vitals fell in the chosen period.
                If vitaltypes.Rows.Count = 0 Then
                    datatext.InnerHtml = " MEWS Info not available"
                Else
                    datatext.InnerHtml = " Vitals not available for the selected period"
                End If
                btnprintmews.Visible = False
            End If
            ' Returns True even when nothing was displayed. False comes only from an exception,
            ' which is logged rather than shown.
            Return True
        Catch ex As Exception
            _genFun.AddToLogFile("Loaddata:" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Registers script to run in the browser, optionally wrapped in a jQuery document-ready
    ''' handler. The key joins a seconds timestamp and a random number, so several scripts
    ''' registered in one request get distinct keys and are not dropped as duplicates.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then Script = "$(document).ready(function() {   " + Script + "});"

        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Checks that the configuration flags saved at first load are set and that both dates are
    ''' entered. It then rejects a start later than the end and reloads the chart for the stored
    ''' IpNo.
    ''' </summary>
    Protected Sub btnsearch_Click(sender As Object, e As EventArgs) Handles btnsearch.Click
        Dim searchstartdate As Date
        Dim searchenddate As Date
        Try
            If hidchartstatus.Value = "True" And hidchartscorestatus.Value = "True" Then
                If (txtsearchfrom.Value = "") Then
                    RunScript("ShowError('Warning','Must Enter From Date');", True)
                    txtsearchfrom.Focus()
                ElseIf (txtsearchto.Value = "") Then
                    RunScript("ShowError('Warning','Must Enter To Date');", True)
                    txtsearchto.Focus()
                Else
                    _genFun.ConvertToDate(txtsearchfrom.Value, searchstartdate, "dd/MM/yyyy hh:mm:ss tt")
                    _genFun.ConvertToDate(txtsearchto.Value, searchenddate, "dd/MM/yyyy hh:mm:ss tt")
                    If searchstartdate > searchenddate Then
                        RunScript("ShowError('Warning','From Date Cannot be greater than To Date');", True)
                        txtsearchfrom.Focus()
                    Else
                        ' The raw text is passed on and parsed again in Loaddata with the same
                        ' format. Because both values are non-empty, Loaddata leaves the search
                        ' boxes as the user typed them.
                        Loaddata(hidipno.Value, txtsearchfrom.Value, txtsearchto.Value)
                    End If
                End If
            Else
                RunScript("ShowError('Warning','Please Configure MEWS Master DataTo View Mews Chart');", True)
            End If
        Catch ex As Exception
            _genFun.AddToLogFile("btnsearch_Click:" & ex.Message)
        End Try
    End Sub
End Class
