Namespace ASP
    ''' <summary>The site's application class, registered as the precompiled global.asax.</summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class global_asax
        Inherits System.Web.HttpApplication
    End Class
End Namespace
