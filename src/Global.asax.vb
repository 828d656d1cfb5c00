Namespace ASP

    ''' <summary>The application class behind Global.asax.</summary>
    Public Class global_asax
        Inherits HttpApplication
    End Class

End Namespace
