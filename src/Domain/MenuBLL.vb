Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The menu rights of users.</summary>
    Public Class MenuBLL

        ''' <summary>The user's rights in the module, one CMENU_UNIQUEID a row.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String,
                                        ByVal MenuType As String, ByVal ParentMenu As String) As DataTable
            Return Query("SELECT cmenu_uniqueid FROM user_rights WHERE us_code = @user AND cmenu_module = @module",
                         Param("user", UserCode), Param("module", ModuleCode))
        End Function

    End Class

End Namespace
