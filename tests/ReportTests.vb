''' <summary>
''' Posts the report page through Site and checks the report rows, the total row, the period and
''' shop filters, the profit columns and the Excel export against the seeded sales. A Site is one
''' browser session whose posts carry the last page's hidden fields, so a later post such as an
''' export continues from the report the previous post produced. Tests that change BackOfficeSetting
''' or ProgramPropertyValue undo it in Finally, because every test shares one database and the tests
''' run one at a time. Totals are read through TotalQty, which takes the quantity cell after the
''' colspan-5 label of the total row.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' The posted fields of a daily report for the seeded sale day, reused by several tests; the
    ''' array goes straight into the ParamArray of Post.
    ''' </summary>
    Shared ReadOnly Daily15March() As String = {"ReportDate=optDaily", "cboDailDay=15", "cboDailyMonth=3", "cboDailyYear=2026", "cmdDisplayReport=Generate"}

    <Fact>
    Public Sub GenerateReportSumsTheDaysSalesPerProduct()
        Dim html As String = New Site().Post(Daily15March)
        Assert.Contains("Sale Report By Product of (15 March 2026)", html)
        ' The report time follows FullDateTimeFormat, dd MMMM yyyy HH:mm:ss.
        Assert.Matches("Report Date \d\d \w+ \d{4} \d\d:\d\d:\d\d", html)
        ' Two lines of Fried Rice: 2 and 1 at 60, discount 10, tax 7.70 + 4.20, service charge 5.50 + 3.00.
        Assert.Contains("<td>Food</td><td>Rice Dishes</td><td>F001</td><td>Fried Rice</td><td align=""right"">3</td><td align=""right"">60.00</td>" &
            "<td align=""right"">180.00</td><td align=""right"">10.00</td><td align=""right"">170.00</td><td align=""right"">11.90</td>" &
            "<td align=""right"">8.50</td><td align=""right"">190.40</td>", html)
        Assert.Contains("<td>Latte</td>", html)
        ' The grand TotalAmount must be the last figure of the total row, followed by the trailing
        ' empty cell and the closing table tag.
        Assert.Contains("<td align=""right"">280.00</td><td></td></tr></table>", html)
    End Sub

    ' Each period takes the sales at or after its start and before its end, from every shop that
    ' staff role 1 may access: the sales of Sukhumvit and Kata never count.
    <Theory>
    <InlineData("", "ReportDate=optDaily|cboDailDay=15|cboDailyMonth=3|cboDailyYear=2026", "4")>
    <InlineData("", "ReportDate=optMonthly|cboMonthlyMonth=3|cboMonthlyYear=2026", "11")>
    <InlineData("", "ReportDate=optYearLy|cboYearlyYear=2026", "20")>
    <InlineData("", "ReportDate=optDateRange|cboRangeStartDay=14|cboRangeStartMonth=3|cboRangeStartYear=2026|cboRangeEndDay=15|cboRangeEndMonth=3|cboRangeEndYear=2026", "8")>
    <InlineData("?fromDate=2026-03-15&toDate=2026-03-16", "ReportDate=optDaily", "7")>
    Public Sub EachPeriodCountsItsSalesOnly(ByVal query As String, ByVal fields As String, ByVal totalQty As String)
        Dim page As New Site(query)
        ' The fields are joined with "|" to fit into one attribute argument and are split back
        ' into separate fields here. The last case passes its period in the URL query string
        ' instead of through the date combos.
        page.Post((fields & "|cmdDisplayReport=Generate").Split("|"c))
        Assert.Equal(totalQty, page.TotalQty())
    End Sub

    <Fact>
    Public Sub TickedShopsNarrowTheReport()
        Dim page As New Site()
        page.Post("chklShopInfo$0=11", "chklShopInfo$1=12", "ReportDate=optDaily", "cboDailDay=15", "cboDailyMonth=3", "cboDailyYear=2026", "cmdDisplayReport=Generate")
        Assert.Contains("Sale Report By Product of Siam Square, Silom(15 March 2026)", page.Html)
        Assert.Equal("4", page.TotalQty())
        ' The date fields are not posted again, and the test expects the same day's sales with
        ' Siam Square alone, 3 of the 4.
        page.Post("chklShopInfo$0=11", "ReportDate=optDaily", "cmdDisplayReport=Generate")
        Assert.Equal("3", page.TotalQty())
        ' Without master shops the shop is chosen in the combo.
        Site.DisplayShopByMasterShop("0")
        Try
            ' A new Site loads the page afresh in combo mode, because the previous page still
            ' holds the check lists.
            page = New Site()
            page.Post("cboShopInfo=12", "ReportDate=optDaily", "cboDailDay=15", "cboDailyMonth=3", "cboDailyYear=2026", "cmdDisplayReport=Generate")
            Assert.Contains("Sale Report By Product of Silom(15 March 2026)", page.Html)
            Assert.Equal("1", page.TotalQty())
        Finally
            Site.DisplayShopByMasterShop("1")
        End Try
    End Sub

    <Fact>
    Public Sub ProfitColumnsFollowProgramProperty()
        ' Storing 1 for program property 9, 1, 5 turns on the Cost and Profit columns. Finally
        ' empties the whole table, so the test expects it to be empty otherwise.
        Site.Execute("INSERT INTO ProgramPropertyValue VALUES (@p0, @p1, @p2, @p3)", 9, 1, 5, 1)
        Try
            Dim html As String = New Site().Post(Daily15March)
            Assert.Contains(">Discount</th><th align=""center"" class=""smallTdHeader"" bgcolor=""#C9D7EA"">Cost</th>" &
                "<th align=""center"" class=""smallTdHeader"" bgcolor=""#C9D7EA"">Profit</th>", html)
            ' Fried Rice cost 40 + 20, so its profit is 170 - 60.
            Assert.Contains("<td align=""right"">10.00</td><td align=""right"">60.00</td><td align=""right"">110.00</td><td align=""right"">170.00</td>", html)
        Finally
            Site.Execute("DELETE FROM ProgramPropertyValue")
        End Try
        ' With no row stored, the default 0 applies and the profit headings disappear.
        Assert.DoesNotContain(">Profit</th>", New Site().Post(Daily15March))
    End Sub

    <Fact>
    Public Sub ImpossibleDateSaysSoAndLeavesNothingToExport()
        Dim page As New Site()
        page.Post(Daily15March)
        Dim html As String = page.Post("ReportDate=optDaily", "cboDailDay=31", "cboDailyMonth=2", "cmdDisplayReport=Generate")
        Assert.Contains("Invalid Select Date", html)
        ' After the impossible date, an export sends no table, so the earlier report is not sent
        ' either.
        Assert.DoesNotContain("<table", page.Post("ReportDate=optDaily", "__EVENTTARGET=cmdExportData"))
    End Sub

    <Fact>
    Public Sub ExportSendsTheLastReportAsExcelFile()
        Dim page As New Site()
        page.Post(Daily15March)
        Dim file As String = page.Post("ReportDate=optDaily", "__EVENTTARGET=cmdExportData")
        ' The file name holds eight digits and six digits after the report name, and the content
        ' type is the Excel type that ExportData sets.
        Assert.Matches("^ProductDetailInSet\d{8}_\d{6}\.xls$", page.Response.Content.Headers.ContentDisposition.FileName)
        Assert.Equal("application/vnd.ms-excel", page.Response.Content.Headers.ContentType.MediaType)
        ' .smallTdHeader comes from the style sheet that ExportData places in the head, alongside
        ' the title, headings and figures of the last report.
        For Each text As String In {".smallTdHeader", "Sale Report By Product of (15 March 2026)", "Report Date", ">Service Charge</th>", "<td>Fried Rice</td>", ">280.00<"}
            Assert.Contains(text, file)
        Next
    End Sub
End Class
