' The running site as a browser sees it: one session, and each post carries the last page's hidden fields.
Public Class Site
    Const PageUrl As String = "http://127.0.0.1:8080/LinkOtherSystemReports/Report_ProductDetailInFlexible.aspx"
    ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New Net.CookieContainer})
    Dim url As String
    Public Html As String
    Public Response As HttpResponseMessage

    Public Sub New(Optional ByVal query As String = "")
        url = PageUrl & query
        Html = Fetch(client.GetAsync(url))
    End Sub
    Public Function Post(ByVal ParamArray fields() As String) As String
        Dim body As New List(Of String)
        For Each hidden As Match In Regex.Matches(Html, "name=""(__(?!EVENTTARGET)\w+)"" id=""\w+"" value=""([^""]*)""")
            body.Add(hidden.Groups(1).Value & "=" & Net.WebUtility.UrlEncode(hidden.Groups(2).Value))
        Next
        For Each field As String In fields
            body.Add(Net.WebUtility.UrlEncode(field.Split("="c)(0)) & "=" & Net.WebUtility.UrlEncode(field.Split("="c)(1)))
        Next
        Html = Fetch(client.PostAsync(url, New StringContent(String.Join("&", body), Text.Encoding.UTF8, "application/x-www-form-urlencoded")))
        Return Html
    End Function
    Private Function Fetch(ByVal request As Threading.Tasks.Task(Of HttpResponseMessage)) As String
        Response = request.Result
        Return Response.Content.ReadAsStringAsync().Result
    End Function
    ''' <summary>The quantity in the report's total row.</summary>
    Public Function TotalQty() As String
        Return Regex.Match(Html, "colspan=""5"" align=""right"">[^<]*</td><td align=""right"">([^<]*)<").Groups(1).Value
    End Function
    ''' <summary>Runs SQL on the site's database through the program's own connection.</summary>
    Public Shared Sub Execute(ByVal strSQL As String, ByVal ParamArray values() As Object)
        Dim objDB As New POSMySQL.POSControl.CDBUtil
        Using objCnn = objDB.EstablishConnection()
            objDB.List(strSQL, objCnn, values)
        End Using
    End Sub
    ''' <summary>"1" lists the shops by master shop in check lists, "0" in one combo.</summary>
    Public Shared Sub DisplayShopByMasterShop(ByVal value As String)
        Execute("UPDATE BackOfficeSetting SET SettingValue = @p0 WHERE SettingName = @p1", value, "IsDisplayShopByMasterShop")
    End Sub
End Class
