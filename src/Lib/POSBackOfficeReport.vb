Imports POSMySQL.POSControl

Namespace POSBackOfficeReport
    Public Class BackOfficeReport
        ''' <summary>
        ''' Reads a language file whose top elements (table 0) each hold the texts of one child, by
        ''' ID, and returns the rows of table tableIndex that belong to the child named childName.
        ''' </summary>
        Public Shared Function GetLanguageDataTable(ByVal filePath As String, ByVal fileName As String, ByVal childName As String, ByVal tableIndex As Integer) As DataTable
            Dim dsLang As New DataSet
            dsLang.ReadXml(Path.Combine(filePath, fileName))
            Dim dtText As DataTable = dsLang.Tables(tableIndex)
            ' Clone copies the text table's columns but no rows, so ImportRow fills a table with
            ' the same columns, and a childName that matches nothing returns that table empty.
            Dim dtResult As DataTable = dtText.Clone
            For Each parentRow As DataRow In dsLang.Tables(0).Rows
                If (parentRow("ID") = childName) Then
                    ' ReadXml links nested elements to their parent's table through a relation;
                    ' the first relation into the text table picks the texts nested under this top
                    ' element.
                    For Each textRow As DataRow In parentRow.GetChildRows(dtText.ParentRelations(0))
                        dtResult.ImportRow(textRow)
                    Next
                End If
            Next
            Return dtResult
        End Function
        ''' <summary>
        ''' Returns columnName (such as "Lang2") of the first row whose ID equals textID, or
        ''' defaultText where no row has that ID.
        ''' </summary>
        Public Shared Function GetLanguageText(ByVal dtLang As DataTable, ByVal textID As Integer, ByVal columnName As String, ByVal defaultText As String) As String
            For Each textRow As DataRow In dtLang.Rows
                If (textRow("ID") = textID) Then
                    Return textRow(columnName)
                End If
            Next
            Return defaultText
        End Function
    End Class

    Public Class ReportShareSQL
        Public Shared Function BackOfficeReport_IsDisplayShopByMasterShop(ByVal objDB As CDBUtil, ByVal objCnn As MySqlConnection) As Boolean
            Dim dtResult As DataTable = objDB.List("SELECT SettingValue FROM BackOfficeSetting WHERE SettingName = @p0", objCnn, "IsDisplayShopByMasterShop")
            ' AndAlso stops an absent setting from indexing an empty table; any stored value other
            ' than "1" gives False.
            Return dtResult.Rows.Count > 0 AndAlso dtResult.Rows(0)("SettingValue") = "1"
        End Function
    End Class
End Namespace
