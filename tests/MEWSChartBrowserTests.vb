Imports System.Globalization
Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports OpenQA.Selenium.Support.UI
Imports Xunit

' The page's client side in Debian's headless Chromium, against the site that "bash start.sh test" starts.
Public Class MEWSChartBrowserTests
    ''' <summary>
    ''' Chromedriver and Chromium come from /usr/bin, and the page opens for patient P1 and doctor
    ''' D1 plus query; the caller disposes the driver, which closes the browser.
    ''' </summary>
    Private Shared Function Browse(ByVal query As String) As ChromeDriver
        Dim options As New ChromeOptions() With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--no-first-run",
                             "--disable-component-update", "--disable-sync", "--window-size=1200,800")
        Dim driver As New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        driver.Navigate().GoToUrl(MEWSChartTests.PageUrl & "?Pt_No=P1&DoCode=D1&" & query)
        Return driver
    End Function

    ''' <summary>
    ''' Polls for up to 10 seconds until condition returns True or a non-null value; stale element
    ''' errors are retried, so elements that are replaced during the wait don't fail it.
    ''' </summary>
    Private Shared Function Until(Of T)(ByVal driver As IWebDriver, ByVal condition As Func(Of IWebDriver, T)) As T
        Dim wait As New WebDriverWait(driver, TimeSpan.FromSeconds(10))
        wait.IgnoreExceptionTypes(GetType(StaleElementReferenceException))
        Return wait.Until(condition)
    End Function

    Private Shared Function Shown(ByVal driver As IWebDriver, ByVal selector As String) As IWebElement
        ' Returns the first matching element that is displayed, and skips hidden ones.
        Return Until(driver, Function(d) d.FindElements(By.CssSelector(selector)).FirstOrDefault(Function(e) e.Displayed))
    End Function

    Private Shared Function Value(ByVal driver As IWebDriver, ByVal id As String) As String
        Return driver.FindElement(By.Id(id)).GetAttribute("value")
    End Function

    <Fact>
    Public Sub APickedPeriodIsShownAndThePickersStayAfterTheSearch()
        MEWSChartTests.SetUpMasterData()
        ' First day of last month: AddDays(1 - Day) gives the first of this month, then one month
        ' back, e.g. 15 March gives 1 February.
        Dim first As Date = Date.Today.AddDays(1 - Date.Today.Day).AddMonths(-1)
        ' The noon reading falls inside the period that will be picked, and the one a day earlier
        ' falls outside it.
        MEWSChartTests.AddReading("IP-PICK", 1, first.AddHours(12), 45)
        MEWSChartTests.AddReading("IP-PICK", 1, first.AddDays(-1), 30)
        Using driver As ChromeDriver = Browse("IpNo=IP-PICK")
            Assert.Equal(MEWSChartTests.Text(Date.Today.AddSeconds(1)), Value(driver, "txtsearchfrom"))
            ' Waits until the client has filled To with something other than From, then expects a
            ' time within the last minute.
            Dim toText As String = Until(driver, Function(d) If(Value(d, "txtsearchto") <> Value(d, "txtsearchfrom"), Value(d, "txtsearchto"), Nothing))
            Dim toTime As Date = Date.ParseExact(toText, MEWSChartTests.Format, CultureInfo.InvariantCulture)
            Assert.InRange(toTime, Date.Now.AddMinutes(-1), Date.Now)

            driver.FindElement(By.Id("txtsearchfrom")).Click()
            Dim picker As IWebElement = Shown(driver, ".xdsoft_datetimepicker")
            ' Goes back one month, then clicks day 1; data-month counts from zero, hence
            ' first.Month - 1, and the click is retried until the calendar has redrawn.
            picker.FindElement(By.CssSelector(".xdsoft_prev")).Click()
            Until(driver, Function(d)
                              picker.FindElement(By.CssSelector("td[data-date='1'][data-month='" & first.Month - 1 & "']")).Click()
                              Return True
                          End Function)
            Assert.Equal(MEWSChartTests.Text(first.AddSeconds(1)), Value(driver, "txtsearchfrom"))

            driver.FindElement(By.Id("btnsearch")).Click()
            ' Waits for the heading to show the picked start, which proves the search has come
            ' back.
            Until(driver, Function(d) d.FindElement(By.Id("datatext")).Text.StartsWith("MEWS Chart from " & MEWSChartTests.Text(first.AddSeconds(1))))
            Dim chart As String = driver.FindElement(By.Id("div_mewschartscroll")).Text
            ' 45 lies in 41-50 and scores 1; the earlier reading of 30 would show as "30 (2)".
            Assert.Contains("45 (1)", chart)
            Assert.DoesNotContain("30 (2)", chart)

            driver.FindElement(By.Id("txtsearchto")).Click()
            ' After the search the To picker still opens, marks the To day as current, and From
            ' keeps the picked value.
            Dim current As IWebElement = Shown(driver, ".xdsoft_datetimepicker td.xdsoft_current")
            Assert.Equal(toTime.Day.ToString(), current.GetAttribute("data-date"))
            Assert.Equal(MEWSChartTests.Text(first.AddSeconds(1)), Value(driver, "txtsearchfrom"))
        End Using
    End Sub

    <Fact>
    Public Sub AWarningShowsAsADialog()
        MEWSChartTests.SetUpMasterData()
        ' With no vital ranges, opening the page must raise the warning dialog.
        MEWSChartTests.Sql("TRUNCATE mews_vital_range")
        Using driver As ChromeDriver = Browse("IpNo=IP-WARN")
            Dim dialog As IWebElement = Shown(driver, ".ui-dialog")
            Assert.Equal("Warning", dialog.FindElement(By.CssSelector(".ui-dialog-title")).Text)
            Assert.Equal("Please Configure MEWS Master Data To View Mews Chart", dialog.FindElement(By.CssSelector(".ui-dialog-content")).Text)
        End Using
    End Sub

    <Fact>
    Public Sub MewsInfoOpensTheBandsWithoutAPostback()
        MEWSChartTests.SetUpMasterData()
        Using driver As ChromeDriver = Browse("IpNo=IP-INFO")
            ' Any postback would set postedBack instead of leaving the page, so a Null result
            ' means the info button stayed on the client.
            driver.ExecuteScript("window.__doPostBack = function () { window.postedBack = true; };")
            driver.FindElement(By.Id("btnshowinfo")).Click()
            Dim dialog As IWebElement = Shown(driver, ".ui-dialog")
            ' The band's score and its action appear on separate lines.
            Assert.Contains("2-3" & vbLf & "Inform nurse", dialog.FindElement(By.Id("Mewsdialog")).Text)
            Assert.Null(driver.ExecuteScript("return window.postedBack;"))
        End Using
    End Sub

    <Fact>
    Public Sub PrintPutsAtMostTheColumnLimitOnEachPageWithTheVitalNames()
        MEWSChartTests.SetUpMasterData()
        ' Three heart rates of 61 to 63 at 00:00:01 to 00:00:03 today, each scoring 0.
        For i As Integer = 1 To 3
            MEWSChartTests.AddReading("IP-PRINT", 1, Date.Today.AddSeconds(i), 60 + i)
        Next
        ' At most two time columns per printed page, so three readings split into pages of 2 and
        ' 1.
        Using driver As ChromeDriver = Browse("IpNo=IP-PRINT&TotalDateColumnPage=2")
            ' Stubbed so the print dialog doesn't block, while the flag records that print was
            ' called.
            driver.ExecuteScript("window.print = function () { window.printed = true; };")
            driver.FindElement(By.Id("btnprintmews")).Click()
            Assert.Equal(True, driver.ExecuteScript("return window.printed;"))
            Dim pages = driver.FindElements(By.CssSelector(".mewsprintpage"))
            Assert.Equal(2, pages.Count)
            Dim heading As String = driver.FindElement(By.Id("datatext")).GetAttribute("textContent")
            For Each page As IWebElement In pages
                Assert.Equal(heading, page.FindElement(By.CssSelector(".cssNoContent")).GetAttribute("textContent"))
            Next
            Dim rows = pages(1).FindElements(By.TagName("tr"))
            ' Each page repeats the vital names: Temperature comes first by vt_order even without
            ' readings, and Weight is absent because it has no ranges.
            Assert.Equal({"Date/Time", "Temperature", "Heart Rate", "MEWS Score"}, rows.Select(Function(r) r.FindElement(By.XPath("*[1]")).GetAttribute("textContent")))
            ' The second page holds only the third reading.
            Assert.Equal("63 (0)", rows(2).FindElement(By.XPath("td[2]")).GetAttribute("textContent"))
            ' Label cell plus two times gives 3 headings on page one; label plus one time gives 2
            ' on page two.
            Assert.Equal(3, pages(0).FindElements(By.CssSelector("tr:first-child th")).Count)
            Assert.Equal(2, rows(0).FindElements(By.TagName("th")).Count)
        End Using
    End Sub

    <Fact>
    Public Sub ASearchKeepsTheChartHeight()
        MEWSChartTests.SetUpMasterData()
        MEWSChartTests.AddReading("IP-HEIGHT", 1, Date.Today.AddSeconds(1), 72)
        Using driver As ChromeDriver = Browse("IpNo=IP-HEIGHT")
            ' Waits until the client has stored the chart height in hidheight.
            Dim height As String = Until(driver, Function(d) If(Value(d, "hidheight") <> "", Value(d, "hidheight"), Nothing))
            Dim chart As IWebElement = driver.FindElement(By.Id("div_mewschartscroll"))
            Assert.Equal(height & "px", chart.GetCssValue("height"))
            driver.FindElement(By.Id("btnsearch")).Click()
            ' Waits until the postback has replaced the chart element with a new one, then checks
            ' that it kept the height.
            Dim searched As IWebElement = Until(driver, Function(d) If(d.FindElement(By.Id("div_mewschartscroll")).Equals(chart), Nothing, d.FindElement(By.Id("div_mewschartscroll"))))
            Assert.Equal(height & "px", searched.GetCssValue("height"))
        End Using
    End Sub
End Class
