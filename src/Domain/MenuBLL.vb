Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain

    Public Class MenuBLL

        ''' <summary>
        ''' The menu rights (CMENU_UNIQUEID) that a user holds in a hospital for a module and menu
        ''' type; parentId, when given, keeps only the rights under that menu.
        ''' </summary>
        Public Function GetUserMenuData(ByVal hoCode As String, ByVal userCode As String, ByVal userName As String, ByVal moduleCode As String, ByVal menuType As String, ByVal parentId As String) As DataTable
            Return DataAccess.Query("select cmenu_uniqueid as ""CMENU_UNIQUEID"" from usermenu where ho_code = @p0 and us_code = @p1 and cmenu_module = @p2 and cmenu_type = @p3 and (@p4 = '' or cmenu_parent = @p4)",
                                    hoCode, userCode, moduleCode, menuType, If(parentId, ""))
        End Function

    End Class

End Namespace
