Imports System.Data

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Looks up the menu rights held by a user.
    ''' </summary>
    Public Class MenuBLL

        ''' <summary>The menu rights (CMENU_UNIQUEID) that the user holds in the hospital and module.</summary>
        Public Function GetUserMenuData(hoCode As String, userCode As String, userName As String, moduleCode As String, menuType As String, parentMenu As String) As DataTable
            ' Matches on hospital, user code and module, one row per right held; no row means the
            ' user holds no right there.
            Return DataAccess.GetTable("SELECT cmenu_uniqueid AS ""CMENU_UNIQUEID"" FROM user_menu_rights " &
                                       "WHERE ho_code = @ho AND us_code = @us AND module_code = @module",
                                       "ho", hoCode, "us", userCode, "module", moduleCode)
        End Function
    End Class
End Namespace
