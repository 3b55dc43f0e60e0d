Namespace ASP
    ''' <summary>
    ''' The site's application class, which Global.asax names.
    ''' </summary>
    Public Class GlobalParam
        Inherits HttpApplication
    End Class
End Namespace
