Imports POSMySQL.POSControl

Namespace POSDBSQLFront
    Public Class POSUtilSQL
        Public Shared Function GetCultureStringFromLanguage(ByVal objDB As CDBUtil, ByVal objCnn As MySqlConnection, ByVal langID As Integer) As String
            ' Indexing Rows(0) throws where no language has this LangID, so the caller must pass
            ' an existing ID.
            Return objDB.List("SELECT CultureString FROM Languages WHERE LangID = @p0", objCnn, langID).Rows(0)("CultureString")
        End Function
        Public Shared Function GetServerCurrentDateTime(ByVal objDB As CDBUtil, ByVal objCnn As MySqlConnection) As DateTime
            ' The time comes from the database server's clock, not the web server's.
            Return objDB.List("SELECT NOW()", objCnn).Rows(0)(0)
        End Function
    End Class
End Namespace
