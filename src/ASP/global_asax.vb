Namespace ASP

    ''' <summary>
    ''' The site's application class, named by the page's ApplicationInstance property and mapped
    ''' to /global.asax in the precompiled site's bin/App_global.asax.compiled.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class global_asax
        Inherits System.Web.HttpApplication

    End Class

End Namespace
