Namespace ASP

    ' The application class that the page's ApplicationInstance property casts to. The site
    ' registers it for /Global.asax (site/bin/App_global.asax.compiled).
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class

End Namespace
