Imports POSMySQL.POSControl
Imports POSBackOfficeReport

Namespace BackOfficeClass.Configuration
    Public Class CPreferences
        ''' <summary>
        ''' The texts of one form of a program, from Language/LangProgram{programID}.xml, in columns
        ''' ID, Lang1, Lang2, ... in file order. textID -1 gives every text of the form.
        ''' </summary>
        Public Function GetLangData(ByVal formID As Integer, ByVal programID As Integer, ByVal textID As Integer, ByVal objRequest As HttpRequest) As DataTable
            Dim langPath As String = New UtilityFunction().GetLangPath(objRequest.PhysicalApplicationPath)
            Dim dtResult As DataTable = BackOfficeReport.GetLanguageDataTable(langPath, "LangProgram" & programID & ".xml", CStr(formID), 1)
            If (textID <> -1) Then
                For i As Integer = dtResult.Rows.Count - 1 To 0 Step -1
                    If (dtResult.Rows(i)("ID") <> textID) Then
                        dtResult.Rows.RemoveAt(i)
                    End If
                Next
            End If
            Return dtResult
        End Function
    End Class

    Public Class CCategory
        Dim objDB As New CDBUtil

        ''' <summary>
        ''' The master shops that hold a shop the staff role may access.
        ''' </summary>
        Public Function ListMasterShop(ByVal staffRole As Integer, ByVal objCnn As MySqlConnection) As DataTable
            Return objDB.List("SELECT DISTINCT m.MasterShopID AS ProductLevelID, m.MasterShopName AS ProductLevelName FROM MasterShop m " &
                "INNER JOIN ProductLevel p ON p.MasterShopID = m.MasterShopID INNER JOIN StaffRoleAccess a ON a.ProductLevelID = p.ProductLevelID " &
                "WHERE a.StaffRoleID = @p0 ORDER BY m.MasterShopID", objCnn, staffRole)
        End Function
        Public Function GetProductLevelAccess(ByVal productLevelID As Integer, ByVal staffRole As Integer, ByVal objCnn As MySqlConnection) As DataTable
            Return GetProductLevelAccess(productLevelID, staffRole, "", objCnn)
        End Function
        ''' <summary>
        ''' The shops that the staff role may access, only those of the given master shops (such as
        ''' "3, 7") where any are given. productLevelID -999 means every shop.
        ''' </summary>
        Public Function GetProductLevelAccess(ByVal productLevelID As Integer, ByVal staffRole As Integer, ByVal masterShopIDs As String,
                                              ByVal objCnn As MySqlConnection) As DataTable
            Dim values As New List(Of Object) From {staffRole, productLevelID}
            Dim strSQL As String = "SELECT p.ProductLevelID, p.ProductLevelName FROM ProductLevel p " &
                "INNER JOIN StaffRoleAccess a ON a.ProductLevelID = p.ProductLevelID WHERE a.StaffRoleID = @p0 AND (@p1 = -999 OR p.ProductLevelID = @p1)"
            If (masterShopIDs <> "") Then
                strSQL &= " AND p.MasterShopID IN (" & objDB.InList(masterShopIDs, values) & ")"
            End If
            Return objDB.List(strSQL & " ORDER BY p.ProductLevelID", objCnn, values.ToArray)
        End Function
    End Class
End Namespace
