Namespace POSMySQL.POSControl
    Public Class CDBUtil
        ''' <summary>
        ''' An open connection to the POS database named "POSDB" in web.config.
        ''' </summary>
        Public Function EstablishConnection() As MySqlConnection
            Dim objCnn As New MySqlConnection(ConfigurationManager.ConnectionStrings("POSDB").ConnectionString)
            objCnn.Open()
            Return objCnn
        End Function
        ''' <summary>
        ''' Runs a query whose values are passed as the parameters @p0, @p1, ... in order.
        ''' </summary>
        Public Function List(ByVal strSQL As String, ByVal objCnn As MySqlConnection, ByVal ParamArray values() As Object) As DataTable
            Dim objCmd As New MySqlCommand(strSQL, objCnn)
            For i As Integer = 0 To values.Length - 1
                objCmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dtResult As New DataTable
            Dim objAdapter As New MySqlDataAdapter(objCmd)
            objAdapter.Fill(dtResult)
            Return dtResult
        End Function
        ''' <summary>
        ''' Adds each ID of a comma list such as "3, 7" to values and returns its parameter names.
        ''' </summary>
        Public Function InList(ByVal idList As String, ByVal values As List(Of Object)) As String
            Dim paramNames As New List(Of String)
            For Each id As String In idList.Split(","c)
                paramNames.Add("@p" & values.Count)
                values.Add(CInt(id))
            Next
            Return String.Join(", ", paramNames)
        End Function
    End Class

    Public Class UtilityFunction
        Public Function GetLangPath(ByVal appPath As String) As String
            Return Path.Combine(appPath, "Language") & Path.DirectorySeparatorChar
        End Function
        ''' <summary>
        ''' Sends content as an Excel download, with the style sheet's rules where that file exists.
        ''' </summary>
        Public Sub ExportData(ByVal content As String, ByVal fileName As String, ByVal styleSheetPath As String, ByVal charset As String, ByVal expires As Integer)
            Dim strStyle As String = ""
            If (File.Exists(styleSheetPath)) Then
                strStyle = File.ReadAllText(styleSheetPath)
            End If
            Dim objResponse As HttpResponse = HttpContext.Current.Response
            objResponse.Clear()
            objResponse.Expires = expires
            objResponse.ContentType = "application/vnd.ms-excel"
            objResponse.Charset = charset
            objResponse.ContentEncoding = Text.Encoding.GetEncoding(charset)
            objResponse.AddHeader("Content-Disposition", "attachment; filename=" & fileName)
            objResponse.Write("<html><head><meta http-equiv=""Content-Type"" content=""text/html; charset=" & charset & """><style>" &
                strStyle & "</style></head><body>" & content & "</body></html>")
            objResponse.End()
        End Sub
    End Class

    Public Class FormatClass
        Public ReadOnly Property FullDateTimeFormat As String
            Get
                Return "dd MMMM yyyy HH:mm:ss"
            End Get
        End Property
    End Class
End Namespace
