Imports POSMySQL.POSControl

Namespace ReportModule
    Public Class ReportV6
        ''' <summary>
        ''' Sums the sale lines of the given shops ("3, 7", or "-1" for every shop the staff role may
        ''' access) sold at or after fromDate and before toDate, per product. The product rows go into
        ''' dsReport and the totals into dtSummary. Returns the body rows that continue the header
        ''' table the page starts, the total row where bolShowTotal, and the closing table tag.
        ''' dsGraph, arrParam, strParam, bolParam, reportType, displayType, strFilter, bolByShop and
        ''' bolShowGraph belong to other reports of this module and are not read here.
        ''' </summary>
        Public Function GH_SaleReportByProduct(ByRef dtSummary As DataTable, ByRef dsReport As DataSet, ByRef dsGraph As DataSet, ByRef arrParam() As String,
                ByVal strParam As String, ByVal bolParam As Boolean, ByVal rowColor As String, ByVal totalColor As String, ByVal langID As Integer,
                ByVal reportType As Integer, ByVal displayType As Integer, ByVal strFilter As String, ByVal fromDate As String, ByVal toDate As String,
                ByVal shopIDs As String, ByVal bolByShop As Boolean, ByVal bolShowGraph As Boolean, ByVal langPath As String, ByVal bolShowTotal As Boolean,
                ByVal staffRole As Integer, ByVal objCnn As MySqlConnection) As String
            Dim objDB As New CDBUtil
            ' "-1" becomes the role's shops as a comma list such as "11, 12", with -999 asking for
            ' every shop, so the query below always receives explicit IDs.
            If (shopIDs = "-1") Then
                Dim shopList As New List(Of String)
                For Each shopRow As DataRow In New BackOfficeClass.Configuration.CCategory().GetProductLevelAccess(-999, staffRole, objCnn).Rows
                    shopList.Add(shopRow("ProductLevelID"))
                Next
                shopIDs = String.Join(", ", shopList)
            End If
            ' The dates must be @p0 and @p1 before InList runs, because InList numbers the shop
            ' parameters from values.Count: shops "11, 12" become @p2, @p3.
            Dim values As New List(Of Object) From {fromDate, toDate}
            ' The query returns one row per product. The range includes sales at fromDate and
            ' excludes those at toDate, so consecutive periods share no sale.
            Dim dtResult As DataTable = objDB.List("SELECT g.ProductGroupName, c.ProductCategoryName, p.ProductCode, p.ProductName, " &
                "SUM(s.Qty) AS Qty, SUM(s.Qty * s.Price) AS Amount, SUM(s.Discount) AS Discount, SUM(s.Cost) AS Cost, SUM(s.Tax) AS Tax, " &
                "SUM(s.ServiceCharge) AS ServiceCharge FROM SaleLine s INNER JOIN Products p ON p.ProductID = s.ProductID " &
                "INNER JOIN ProductCategory c ON c.ProductCategoryID = p.ProductCategoryID INNER JOIN ProductGroup g ON g.ProductGroupID = c.ProductGroupID " &
                "WHERE s.SaleDateTime >= @p0 AND s.SaleDateTime < @p1 AND s.ShopID IN (" & objDB.InList(shopIDs, values) & ") " &
                "GROUP BY p.ProductID, g.ProductGroupName, c.ProductCategoryName, p.ProductCode, p.ProductName " &
                "ORDER BY g.ProductGroupName, c.ProductCategoryName, p.ProductCode", objCnn, values.ToArray)
            dtResult.TableName = "SaleReportByProduct"
            ' The expression columns must be added in dependency order, because an expression that
            ' names a column not yet present fails. For Fried Rice in the tests, Qty 3 and Amount
            ' 180 give Price 60, Discount 10 gives NetAmount 170, and tax 11.90 plus service
            ' charge 8.50 give TotalAmount 190.40. A Qty of 0 gives Price 0 instead of a division
            ' by zero.
            dtResult.Columns.Add("Price", GetType(Decimal), "IIF(Qty = 0, 0, Amount / Qty)")
            dtResult.Columns.Add("NetAmount", GetType(Decimal), "Amount - Discount")
            dtResult.Columns.Add("Profit", GetType(Decimal), "NetAmount - Cost")
            dtResult.Columns.Add("TotalAmount", GetType(Decimal), "NetAmount + Tax + ServiceCharge")
            ' Tables.Add rejects a second table with this name, so dsReport must not already hold
            ' one.
            dsReport.Tables.Add(dtResult)

            ' The figures in the order of the page's column headings; the two profit columns only
            ' where the page shows them too.
            Dim figureColumns As New List(Of String) From {"Qty", "Price", "Amount", "Discount"}
            ' Only a stored value of 1 for property 9, 1, 5 adds Cost and Profit; where nothing is
            ' stored, the default 0 leaves them out.
            If (pRoMiSeProgramProperty.ProgramPropertyFunction.GetProgramPropertyValueInDB(objDB, objCnn, 9, 1, 5, 0) = 1) Then
                figureColumns.AddRange({"Cost", "Profit"})
            End If
            figureColumns.AddRange({"NetAmount", "Tax", "ServiceCharge", "TotalAmount"})

            Dim summaryRow As DataRow = dtSummary.NewRow
            For Each columnName As String In figureColumns
                ' The summary columns are created here, so dtSummary must arrive without columns
                ' of these names. Price stays DBNull in the total row, and AppendFigures renders
                ' it as an empty cell.
                dtSummary.Columns.Add(columnName, GetType(Decimal))
                If (columnName <> "Price") Then
                    ' SUM over no rows gives DBNull, so an empty report stores 0 instead.
                    summaryRow(columnName) = If(dtResult.Rows.Count = 0, 0, dtResult.Compute("SUM(" & columnName & ")", ""))
                End If
            Next
            dtSummary.Rows.Add(summaryRow)

            Dim resultStr As New Text.StringBuilder
            For i As Integer = 0 To dtResult.Rows.Count - 1
                Dim dataRow As DataRow = dtResult.Rows(i)
                ' Rows at odd indexes (the second, the fourth and so on) take rowColor; the first
                ' cell numbers the rows from 1.
                resultStr.Append("<tr" & If(i Mod 2 = 1, " bgcolor=""" & rowColor & """", "") & "><td align=""center"">" & (i + 1) & "</td>")
                For Each columnName As String In {"ProductGroupName", "ProductCategoryName", "ProductCode", "ProductName"}
                    resultStr.Append("<td>" & HttpUtility.HtmlEncode(dataRow(columnName)) & "</td>")
                Next
                AppendFigures(resultStr, dataRow, figureColumns)
            Next
            If (bolShowTotal) Then
                ' The label is text 16 of form 6 in LangProgram2.xml, read from the langID column,
                ' with "Total" where that text is missing. Colspan 5 covers the number cell and
                ' the four text cells, so the totals line up under their figures.
                Dim dtLang As DataTable = POSBackOfficeReport.BackOfficeReport.GetLanguageDataTable(langPath, "LangProgram2.xml", "6", 1)
                resultStr.Append("<tr bgcolor=""" & totalColor & """><td colspan=""5"" align=""right"">" &
                    POSBackOfficeReport.BackOfficeReport.GetLanguageText(dtLang, 16, "Lang" & langID, "Total") & "</td>")
                AppendFigures(resultStr, summaryRow, figureColumns)
            End If
            resultStr.Append("</table>")
            Return resultStr.ToString
        End Function
        ''' <summary>
        ''' Quantities drop trailing zeros (3 shows as "3", 2.5 as "2.5"); other figures keep two
        ''' decimals and thousands separators (1234.5 shows as "1,234.50"). A final empty cell ends
        ''' every row.
        ''' </summary>
        Private Sub AppendFigures(ByVal resultStr As Text.StringBuilder, ByVal dataRow As DataRow, ByVal figureColumns As List(Of String))
            For Each columnName As String In figureColumns
                If (IsDBNull(dataRow(columnName))) Then
                    resultStr.Append("<td></td>")
                Else
                    resultStr.Append("<td align=""right"">" & Format(dataRow(columnName), If(columnName = "Qty", "#,##0.##", "#,##0.00")) & "</td>")
                End If
            Next
            resultStr.Append("<td></td></tr>")
        End Sub
    End Class
End Namespace
