' Runs a sale-by-product report page. On first load it fills the page labels, the date combos and
' the shop selectors. When the report is generated, it turns the chosen dates and shops into a
' date range, a header line and an HTML table, and keeps the combined HTML in session for the
' Excel export. Page_Load opens the MySQL connection and loads the language tables on every
' request, and the click handlers depend on that state. Page_Unload closes the connection. A
' database setting decides whether shops are picked through master-shop checkbox lists or through
' a single combo.
Imports BackOfficeSettingSQL.BackOfficeSettingWebUtil
Imports System.IO
Imports System.Data
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Configuration

Partial Class Reports_Report_ProductDetailInFlexible
    Inherits System.Web.UI.Page

    Dim objDB As New POSMySQL.POSControl.CDBUtil
    ''' <summary>
    ''' Page_Load replaces this with the connection from EstablishConnection. Page_Unload closes
    ''' whatever it holds when the request ends.
    ''' </summary>
    Dim objCnn As New MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' The invariant culture, used only for the export file-name timestamp so the name does not
    ''' change with the display language.
    ''' </summary>
    Dim invc As System.Globalization.CultureInfo
    ''' <summary>
    ''' The culture taken from the session language, used to format every date shown in the report
    ''' header and the creation-time line.
    ''' </summary>
    Dim displayInvc As System.Globalization.CultureInfo

    Dim strCultureString As String
    Dim langID As Integer

    Dim getProp As New BackOfficeClass.Configuration.CPreferences
    Dim getInfo As New BackOfficeClass.Configuration.CCategory
    Dim Util As New POSMySQL.POSControl.UtilityFunction

    ''' <summary>
    ''' Language rows for set 999. They feed the date combos, and row 2 supplies the label placed
    ''' before the report creation time.
    ''' </summary>
    Dim dtLangDefault As DataTable

    Dim dtSaleReportLangData As DataTable
    Dim dtLangData As DataTable
    ''' <summary>
    ''' Every label on this page reads this fixed column. It is not derived from the session
    ''' language, unlike the field name built in cmdDisplayReport_Click.
    ''' </summary>
    Dim strLangColumnName As String = "Lang2"

    Dim FormatObject As New POSMySQL.POSControl.FormatClass

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page content is shown for a signed-in user whose session carries the report flag, or
        ' whenever the test-data setting is on. Otherwise the content is hidden and only the
        ' denial text is shown.
        If (User.Identity.IsAuthenticated And Session("Report_ProductInFlexibleSet") Or (ConfigurationManager.AppSettings("ForTestData") = "1")) Then

            Try
                ' Test mode forces staff role 1, and that role decides which master shops and
                ' shops the lists offer.
                If (ConfigurationManager.AppSettings("ForTestData") = 1) Then
                    Session("StaffRole") = 1
                End If
                If Session("LangID") Is Nothing Then
                    Session("LangID") = 1
                End If

                ' The connection is opened on postbacks too, because the click handlers run their
                ' queries through it in the same request.
                objCnn = objDB.EstablishConnection
                langID = Session("LangID")
                strCultureString = POSDBSQLFront.POSUtilSQL.GetCultureStringFromLanguage(objDB, objCnn, langID)
                displayInvc = New System.Globalization.CultureInfo(strCultureString)
                invc = System.Globalization.CultureInfo.InvariantCulture

                dtLangDefault = getProp.GetLangData(999, 2, -1, Request)

                ' Page fields do not survive between requests, so the language tables are reloaded
                ' each time. The first load uses them for labels, and report generation uses them
                ' for headings.
                SetLangaugeDataTable()
                ' Combos and shop lists are filled only on the first load. On postback they keep
                ' their items and selections from view state, and refilling them here would reset
                ' the user's choices.
                If Not (Page.IsPostBack) Then
                    SetTextInLabel()
                    InitialDateCombo()
                    InitialLoadMasterShopIntoCombo()

                    HeaderResult.InnerHtml = ""
                    CreateReportDate.InnerHtml = ""
                    ResultHeaderData.InnerHtml = ""
                    ResultData.InnerHtml = ""
                End If

            Catch ex As Exception
                ' Any failure during setup shows the full exception text in place of the page
                ' message.
                errorMsg.InnerHtml = ex.ToString
            End Try
        Else
            showPage.Visible = False
            errorMsg.InnerHtml = "Access Denied"
        End If
    End Sub
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        objCnn.Close()
    End Sub
    ''' <summary>
    ''' Fills the day, month and year combos for the daily, monthly, yearly and date-range modes,
    ''' all from the same language table and culture.
    ''' </summary>
    Private Sub InitialDateCombo()

        SetDisplayDayCombo(cboDailDay, dtLangDefault, langID, strCultureString)
        SetDisplayMonthCombo(cboDailyMonth, dtLangDefault, langID, strCultureString)
        SetDisplayYearCombo(cboDailyYear, dtLangDefault, langID, strCultureString)

        SetDisplayMonthCombo(cboMonthlyMonth, dtLangDefault, langID, strCultureString)
        SetDisplayYearCombo(cboMonthlyYear, dtLangDefault, langID, strCultureString)
        SetDisplayYearCombo(cboYearlyYear, dtLangDefault, langID, strCultureString)

        SetDisplayDayCombo(cboRangeStartDay, dtLangDefault, langID, strCultureString)
        SetDisplayMonthCombo(cboRangeStartMonth, dtLangDefault, langID, strCultureString)
        SetDisplayYearCombo(cboRangeStartYear, dtLangDefault, langID, strCultureString)

        SetDisplayDayCombo(cboRangeEndDay, dtLangDefault, langID, strCultureString)
        SetDisplayMonthCombo(cboRangeEndMonth, dtLangDefault, langID, strCultureString)
        SetDisplayYearCombo(cboRangeEndYear, dtLangDefault, langID, strCultureString)

    End Sub
    ''' <summary>
    ''' Loads the two language tables this page reads. dtLangData holds the page labels from section
    ''' 202 of Language01.xml, and dtSaleReportLangData holds the report column and header texts.
    ''' </summary>
    Private Sub SetLangaugeDataTable()
        '+++++ Add Language xml
        Dim PhysicalFilePath As String = Request.PhysicalApplicationPath
        Dim LangFileName As String = "Language01.xml"
        Dim XMLChildName As Integer = 202

        Dim reportLangID As Integer

        If (Session("LangID") Is Nothing) Then
            Session("LangID") = 1
        End If

        dtLangData = POSBackOfficeReport.BackOfficeReport.GetLanguageDataTable(PhysicalFilePath, LangFileName, CStr(XMLChildName), 1)
        ' The header code reads rows of this set by fixed index, so those headings depend on the
        ' row order of this set.
        reportLangID = 6
        dtSaleReportLangData = getProp.GetLangData(reportLangID, 2, -1, Request)

    End Sub
    ''' <summary>
    ''' Each label is looked up by its text ID, and the English string is used when no translation
    ''' is found.
    ''' </summary>
    Private Sub SetTextInLabel()
        lblHeader.Text = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtLangData, 1, strLangColumnName, "Sale by Product Report(For Marketing)")
        cmdDisplayReport.Text = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtLangData, 2, strLangColumnName, "Generate Report")
        cmdExportData.Text = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtLangData, 3, strLangColumnName, "Export To Excel")

    End Sub
    ''' <summary>
    ''' Reads the shop choice from whichever control is visible. For example, a combo holding All
    ''' Shops, A (3) and B (7), with index 0 chosen, yields selShopID "3, 7" and selShopName "A, B",
    ''' and both flags are set True.
    ''' </summary>
    Private Sub GetSelectShopIDAndName(ByRef selShopID As String, ByRef selShopName As String, ByRef bolSelAllShop As Boolean,
                                           ByRef bolSelMultipleShop As Boolean)
        bolSelAllShop = False
        bolSelMultipleShop = False
        selShopID = ""
        selShopName = ""
        If (ShowShopInfoCombo.Visible) Then ' Show in combo
            If (cboShopInfo.Items.Count > 0) Then
                ' Index 0 is the All Shops entry that LoadShopIntoCheckBoxList inserts ahead of
                ' the real shops.
                If (cboShopInfo.SelectedIndex = 0) Then
                    'Select All Shop
                    bolSelAllShop = True
                    bolSelMultipleShop = True
                    For i As Integer = 1 To cboShopInfo.Items.Count - 1
                        selShopID += cboShopInfo.Items(i).Value & ", "
                        selShopName += cboShopInfo.Items(i).Text & ", "
                    Next
                Else
                    ' A single shop picked in the combo leaves bolSelMultipleShop False.
                    bolSelAllShop = False
                    selShopID += cboShopInfo.SelectedItem.Value & ", "
                    selShopName += cboShopInfo.SelectedItem.Text & ", "
                End If
            End If
        Else
            ' In list mode the all-shop flag follows the separate checkbox, not whether every
            ' entry is ticked.
            bolSelAllShop = chkSelectAllShop.Checked
            Dim intCount As Integer = 0
            For i As Integer = 0 To chklShopInfo.Items.Count - 1
                If (chklShopInfo.Items.Item(i).Selected) Then
                    selShopID += chklShopInfo.Items.Item(i).Value & ", "
                    selShopName += chklShopInfo.Items.Item(i).Text & ", "
                    intCount += 1
                End If
            Next
            ' Multiple is set only when two or more shops are ticked, so a single tick leaves it
            ' False.
            If (intCount > 1) Then
                bolSelMultipleShop = True
            End If
        End If
        If (selShopID <> "") Then
            ' Strips the trailing comma and space, so "3, 7, " (six characters) is cut to its
            ' first four: "3, 7".
            selShopID = Mid(selShopID, 1, Len(selShopID) - 2)
        Else
            selShopID = "-1"
        End If

        If (selShopName <> "") Then
            selShopName = Mid(selShopName, 1, Len(selShopName) - 2)
        End If
    End Sub
    ''' <summary>
    ''' Chooses the shop-picking layout from a database setting. In master-shop mode, the
    ''' master-shop and shop checkbox lists are shown and the combo is hidden. Otherwise only the
    ''' combo is shown. Either way, the shop lists are then filled.
    ''' </summary>
    Private Sub InitialLoadMasterShopIntoCombo()
        If (POSBackOfficeReport.ReportShareSQL.BackOfficeReport_IsDisplayShopByMasterShop(objDB, objCnn)) Then
            Dim dtResult As DataTable
            dtResult = getInfo.ListMasterShop(Session("StaffRole"), objCnn)
            chklMasterShop.Items.Clear()
            For i As Integer = 0 To dtResult.Rows.Count - 1
                Dim objItem As New ListItem
                objItem.Text = dtResult.Rows(i)("ProductLevelName")
                objItem.Value = dtResult.Rows(i)("ProductLevelID")
                chklMasterShop.Items.Add(objItem)
            Next

            ' With one master shop or none there is nothing to choose between, so that row stays
            ' hidden.
            If chklMasterShop.Items.Count <= 1 Then
                ShowMasterShop.Visible = False
            Else
                ShowMasterShop.Visible = True
            End If

            ShowShopInfoList.Visible = True
            ShowShopInfoCombo.Visible = False
            tdMasterShop.Visible = True
            tdShopInfo.Visible = True
            tdShopInCombo.Visible = False

        Else
            chklMasterShop.Items.Clear()
            ShowMasterShop.Visible = False
            ShowShopInfoList.Visible = False
            ShowShopInfoCombo.Visible = True
            tdMasterShop.Visible = False
            tdShopInfo.Visible = False
            tdShopInCombo.Visible = True
        End If
        LoadShopIntoCheckBoxList()
    End Sub
    ''' <summary>
    ''' Fills the shop checkbox list and the combo with the same rows, filtered by the ticked master
    ''' shops. The combo also gets an All Shops entry with value 0 at index 0.
    ''' </summary>
    Private Sub LoadShopIntoCheckBoxList()
        Dim dtResult As DataTable
        Dim selMasterShopID As String = ""
        For i As Integer = 0 To chklMasterShop.Items.Count - 1
            If (chklMasterShop.Items(i).Selected) Then
                selMasterShopID += chklMasterShop.Items(i).Value & ", "
            End If
        Next
        ' With no master shop ticked, every shop the staff role can access is listed. Otherwise
        ' the ticked IDs are passed as a list such as "1, 2".
        If (selMasterShopID = "") Then
            dtResult = getInfo.GetProductLevelAccess(-999, Session("StaffRole"), objCnn)
        Else
            dtResult = getInfo.GetProductLevelAccess(-999, Session("StaffRole"), Mid(selMasterShopID, 1, Len(selMasterShopID) - 2), objCnn)
        End If

        chklShopInfo.Items.Clear()
        cboShopInfo.Items.Clear()
        Dim objitem As New ListItem

        objitem.Text = "----- All Shops -----"
        objitem.Value = 0
        cboShopInfo.Items.Add(objitem)

        For i As Integer = 0 To dtResult.Rows.Count - 1
            objitem = New ListItem
            objitem.Text = dtResult.Rows(i)("ProductLevelName")
            objitem.Value = dtResult.Rows(i)("ProductLevelID")
            chklShopInfo.Items.Add(objitem)

            objitem = New ListItem
            objitem.Text = dtResult.Rows(i)("ProductLevelName")
            objitem.Value = dtResult.Rows(i)("ProductLevelID")
            cboShopInfo.Items.Add(objitem)
        Next
        ' The first real shop is preselected, so All Shops is never the default. With no rows, the
        ' combo holds only the All Shops entry.
        If (dtResult.Rows.Count >= 1) Then
            cboShopInfo.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' Refills the shop lists whenever the master-shop ticks change. Shops ticked earlier are lost
    ''' because the lists are cleared.
    ''' </summary>
    Protected Sub chklMasterShop_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklMasterShop.SelectedIndexChanged
        LoadShopIntoCheckBoxList()
    End Sub
    Protected Sub cmdDisplayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisplayReport.Click
        ' Cleared first, so a report that stops on a bad date leaves nothing for the export to
        ' send.
        Session("ReportResult") = ""

        Dim currentDate As DateTime
        Dim dtFrom As DateTime
        Dim dtTo As DateTime
        Dim selShopID As String = ""
        Dim selShopList As String = ""
        Dim intCount As Integer = 0
        Dim bolSelAllShop As Boolean
        Dim bolSelMultipleShop As Boolean
        ' Shop IDs for the report come from the shown shop control, the combo or the checkbox list,
        ' as a comma-space list such as "3, 7", or "-1" when nothing is chosen.
        GetSelectShopIDAndName(selShopID, selShopList, bolSelAllShop, bolSelMultipleShop)
        ' Counts ticks in the checkbox list even when the combo is the visible control. The header
        ' check below uses this count.
        For i As Integer = 0 To chklShopInfo.Items.Count - 1
            If (chklShopInfo.Items(i).Selected) Then
                intCount += 1
            End If
        Next

        Dim strHeaderText As String = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 15, strLangColumnName, "Sale Report By Product of")
        ' The "All Shop" label is used when "All Shops" is chosen in the combo or every entry of the
        ' list is ticked. An empty list with nothing ticked also matches, because 0 equals 0.
        If ((ShowShopInfoCombo.Visible And bolSelAllShop) Or intCount = chklShopInfo.Items.Count) Then
            strHeaderText = strHeaderText & POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 70, strLangColumnName, "All Shop")
        Else
            If (selShopList <> "") Then
                strHeaderText = strHeaderText & selShopList
            End If
        End If

        ' Dates in the query string override the radio choice and need both keys. QueryString
        ' lookup ignores case, so "fromDate" and "fromdate" find the same value. The text is
        ' converted with the current culture. As in the date-range branch, the end moves forward one
        ' day after the header is built, so the whole to-date is covered.
        If ((Request.QueryString("fromDate") IsNot Nothing) And (Request.QueryString("todate") IsNot Nothing)) Then
            dtFrom = Request.QueryString("fromdate")
            dtTo = Request.QueryString("toDate")
            strHeaderText = strHeaderText & "(" & dtFrom.ToString("dd MMMM yyyy", displayInvc) & "-" & dtTo.ToString("dd MMMM yyyy", displayInvc) & ")"
            dtTo = dtTo.AddDays(1)
        Else
            ' A day that does not exist for the chosen month, such as 31 in February, makes the
            ' DateTime constructor throw. The message is then shown and no report is built.
            If (optDaily.Checked) Then
                Try
                    dtFrom = New System.DateTime(cboDailyYear.SelectedValue, cboDailyMonth.SelectedValue, cboDailDay.SelectedValue)
                Catch ex As Exception
                    cboDailDay.Focus()
                    errorMsg.InnerHtml = "Invalid Select Date"
                    Return
                End Try

                strHeaderText = strHeaderText & "(" & dtFrom.ToString("dd MMMM yyyy", displayInvc) & ")"
                ' The end is the following midnight. For example, 5 March gives the range 5 March
                ' to 6 March.
                dtTo = dtFrom.AddDays(1)
            ElseIf (optMonthly.Checked) Then
                Try
                    dtFrom = New System.DateTime(cboMonthlyYear.SelectedValue, cboMonthlyMonth.SelectedValue, 1)
                Catch ex As Exception
                    cboMonthlyMonth.Focus()
                    errorMsg.InnerHtml = "Invalid Select Date"
                    Return
                End Try
                ' March 2024 gives the range 1 March to 1 April, and the header shows only the
                ' month and year.
                dtTo = dtFrom.AddMonths(1)
                strHeaderText = strHeaderText & "(" & dtFrom.ToString("MMMM yyyy", displayInvc) & ")"
            ElseIf (optYearLy.Checked) Then
                Try
                    dtFrom = New System.DateTime(cboYearlyYear.SelectedValue, 1, 1)
                Catch ex As Exception
                    cboYearlyYear.Focus()
                    errorMsg.InnerHtml = "Invalid Select Date"
                    Return
                End Try

                dtTo = dtFrom.AddYears(1)
                strHeaderText = strHeaderText & "(" & dtFrom.ToString("yyyy", displayInvc) & ")"
            Else
                ' The start and end are built separately, so focus lands on whichever date is
                ' invalid.
                Try
                    dtFrom = New System.DateTime(cboRangeStartYear.SelectedValue, cboRangeStartMonth.SelectedValue, cboRangeStartDay.SelectedValue)
                Catch ex As Exception
                    cboRangeStartDay.Focus()
                    errorMsg.InnerHtml = "Invalid Select Date"
                    Return
                End Try

                Try
                    dtTo = New System.DateTime(cboRangeEndYear.SelectedValue, cboRangeEndMonth.SelectedValue, cboRangeEndDay.SelectedValue)
                Catch ex As Exception
                    cboRangeEndDay.Focus()
                    errorMsg.InnerHtml = "Invalid Select Date"
                    Return
                End Try
                strHeaderText = strHeaderText & "(" & dtFrom.ToString("dd MMMM yyyy", displayInvc) & "-" & dtTo.ToString("dd MMMM yyyy", displayInvc) & ")"
                dtTo = dtTo.AddDays(1)
            End If
        End If
        HeaderResult.InnerHtml = strHeaderText

        ' The column headings are built apart from the report body and are joined to it when the
        ' session HTML is assembled below.
        CreateReportTableHeader()

        Dim langPath As String = Util.GetLangPath(Request.PhysicalApplicationPath)
        Dim objReportModule As New ReportModule.ReportV6
        Dim dsReport As New DataSet, dsGraph As New DataSet
        Dim dtSummary As New DataTable
        Dim arrParam() As String = {}
        ' By this point the to-date already lies one day, month or year past the last date named
        ' in the header.
        Dim dtFromDateMySQL As String = pRoMiSeUtil.pRoMiSeUtil.FormatDateForMySQL(dtFrom)
        Dim dtToDateMySQL As String = pRoMiSeUtil.pRoMiSeUtil.FormatDateForMySQL(dtTo)

        Dim reportType As Integer

        ' The type code follows the radio choice: daily 0, monthly 1, range 2, yearly 4. It
        ' follows the radio choice even when the dates came from the query string.
        If (optMonthly.Checked = True) Then
            reportType = 1
        ElseIf (optDateRange.Checked = True) Then
            reportType = 2
        ElseIf (optYearLy.Checked = True) Then
            reportType = 4
        Else
            reportType = 0
        End If
        ' The report body comes back as HTML for the shop ID list built above, and it goes
        ' straight into the page.
        ResultData.InnerHtml = objReportModule.GH_SaleReportByProduct(dtSummary, dsReport, dsGraph, arrParam, "", False, GrayBGColor(), AdminBGColor(),
            Session("LangID"), reportType, 1, "", dtFromDateMySQL, dtToDateMySQL, selShopID, False, False, langPath, True, Session("StaffRole"), objCnn)
        ' The field name follows the session language, for example "lang2" when LangID is 2. It
        ' differs from the fixed column used for the other labels.
        Dim strLangFieldName As String = "lang" & Session("LangID").ToString
        ' The creation time comes from the database server's clock, not the web server's.
        currentDate = POSDBSQLFront.POSUtilSQL.GetServerCurrentDateTime(objDB, objCnn)
        CreateReportDate.InnerHtml = dtLangDefault.Rows(2)(strLangFieldName) & " " & currentDate.ToString(FormatObject.FullDateTimeFormat, displayInvc)
        ' Keeps the header, creation line, column headings and body as one HTML table. The export
        ' button later sends this value.
        Session("ReportResult") = "<table><tr><td align=""center"">" & HeaderResult.InnerHtml & "</td></tr><tr><td align=""right"">" &
            CreateReportDate.InnerHtml & "</td></tr><tr><td>" & ResultHeaderData.InnerHtml & "</tr>" & ResultData.InnerHtml & "</td></tr></table>"
    End Sub
    ''' <summary>
    ''' Writes the heading row of the report table. The two profit columns, before VAT and VAT,
    ''' appear only when the program property read here equals 1. Most headings are read from
    ''' dtSaleReportLangData by fixed row index, so a change in that table's row order shifts these
    ''' headings.
    ''' </summary>
    Private Sub CreateReportTableHeader()
        Dim bolShowProfit As Boolean
        If (pRoMiSeProgramProperty.ProgramPropertyFunction.GetProgramPropertyValueInDB(objDB, objCnn, 9, 1, 5, 0) = 1) Then
            bolShowProfit = True
        Else
            bolShowProfit = False
        End If

        Dim strAdminColor As String = AdminBGColor()
        Dim tableStr As New Text.StringBuilder
        tableStr.Append("<table border=""1"" cellpadding=""4"" cellspacing=""0"" style=""border-collapse:collapse;"" width=""100%"">")
        tableStr.Append("<tr>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """></td>")

        Dim strText As String = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 150, strLangColumnName, "Group")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & strText & "</th>")
        strText = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 151, strLangColumnName, "Category")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & strText & "</th>")

        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(33)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(34)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(36)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(37)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(35)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(38)(strLangColumnName) & "</th>")
        If (bolShowProfit) Then
            strText = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 148, strLangColumnName, "Sub Total Before VAT")
            tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & strText & "</th>")
            strText = POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtSaleReportLangData, 149, strLangColumnName, "VAT")
            tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & strText & "</th>")
        End If
        ' Row 35 supplies the heading for several columns in this row.
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(35)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(39)(strLangColumnName) & "</th>")     'Tax
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(40)(strLangColumnName) & "</th>")   '+++++ Service Charge
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """>" & dtSaleReportLangData.Rows(35)(strLangColumnName) & "</th>")
        tableStr.Append("<th align=""center"" class=""smallTdHeader"" bgcolor=""" & strAdminColor & """></td>")
        tableStr.Append("</tr>")
        ResultHeaderData.InnerHtml = tableStr.ToString
    End Sub
    Protected Sub cmdExportData_Click(sender As Object, e As EventArgs) Handles cmdExportData.Click
        ' A timestamped name such as ProductDetailInSet20240105_143000.xls. The invariant culture
        ' keeps the digits and format the same in every language.
        Dim FileName As String = "ProductDetailInSet" & Date.Now.ToString("yyyyMMdd_HHmmss", invc) & ".xls"
        ' Upper-casing both sides makes the removal ignore case. The resulting path is all upper
        ' case, joined with "StyleSheet\admin.css".
        Dim strStyleSheet As String = Path.Combine(Replace(UCase(Path.GetDirectoryName(Request.ServerVariables("PATH_TRANSLATED"))), UCase("LinkOtherSystemReports"), ""),
            "StyleSheet\" & "admin.css")
        ' The charset for the exported file comes from a shared helper, not from the page culture.
        Dim strCharset As String = GetExportCharSetWhenExportToExcel()
        ' Sends whatever the last report run stored. If no report was generated in this session,
        ' or the last run stopped on a bad date, that value is empty.
        Util.ExportData(Session("ReportResult"), FileName, strStyleSheet, strCharset, -1)
    End Sub
End Class
