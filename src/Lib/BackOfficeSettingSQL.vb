Namespace BackOfficeSettingSQL
    Public Class BackOfficeSettingWebUtil
        ''' <summary>
        ''' Each item's text and value are the day number 1 to 31 whatever month is chosen, so a day
        ''' such as 31 can be picked for February; dtLang, langID and cultureString are not read.
        ''' Today's day is selected only after the items exist, because SelectedValue must match one
        ''' of them.
        ''' </summary>
        Public Shared Sub SetDisplayDayCombo(ByVal cboDay As DropDownList, ByVal dtLang As DataTable, ByVal langID As Integer, ByVal cultureString As String)
            cboDay.Items.Clear()
            For i As Integer = 1 To 31
                cboDay.Items.Add(New ListItem(i, i))
            Next
            cboDay.SelectedValue = Date.Today.Day
        End Sub
        ''' <summary>
        ''' Values 1-12, with the month names of the given culture.
        ''' </summary>
        Public Shared Sub SetDisplayMonthCombo(ByVal cboMonth As DropDownList, ByVal dtLang As DataTable, ByVal langID As Integer, ByVal cultureString As String)
            Dim objCulture As New CultureInfo(cultureString)
            cboMonth.Items.Clear()
            For i As Integer = 1 To 12
                ' Each item's text is the culture's month name and its value is the month number,
                ' e.g. 3 shows as March under an English culture.
                cboMonth.Items.Add(New ListItem(objCulture.DateTimeFormat.GetMonthName(i), i))
            Next
            cboMonth.SelectedValue = Date.Today.Month
        End Sub
        Public Shared Sub SetDisplayYearCombo(ByVal cboYear As DropDownList, ByVal dtLang As DataTable, ByVal langID As Integer, ByVal cultureString As String)
            cboYear.Items.Clear()
            ' Seven years, from five years back to one year ahead of today, so the current year
            ' selected below is always in the list.
            For i As Integer = Date.Today.Year - 5 To Date.Today.Year + 1
                cboYear.Items.Add(New ListItem(i, i))
            Next
            cboYear.SelectedValue = Date.Today.Year
        End Sub
        Public Shared Function GrayBGColor() As String
            Return "#EEEEEE"
        End Function
        Public Shared Function AdminBGColor() As String
            Return "#C9D7EA"
        End Function
        Public Shared Function GetExportCharSetWhenExportToExcel() As String
            Return "utf-8"
        End Function
    End Class
End Namespace
