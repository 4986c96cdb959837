Namespace ASP
    'The site's application class, which the page's designer file names.
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
