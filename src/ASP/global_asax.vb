Namespace ASP
    ''' <summary>
    ''' The site's application class. The precompiled site registers it for /global.asax in
    ''' bin/App_global.asax.compiled, so Context.ApplicationInstance is this class.
    ''' </summary>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
