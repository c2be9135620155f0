Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' The web menu: sub-menu groups of a module in a menu tree (PM or MM), and the menu items
    ''' under them.
    ''' </summary>
    Public Class MenuBLL

        Public Function GetAllSubMenu(ByVal sModuleCode As String, ByVal sMenuType As String) As DataTable
            Using db As New DataAccess()
                Return db.Table("SELECT nmain_menu AS ""NMAIN_MENU"", submenu_name AS ""SUBMENU_NAME"" FROM web_submenu WHERE module_code = @p0 AND tree_id = @p1 ORDER BY nmain_menu", sModuleCode, sMenuType)
            End Using
        End Function

        ''' <summary>
        ''' The menu items of a module (WE or WI) that the user may open, by name and address.
        ''' Every signed-in user may open every item here, so the user, hospital and menu kind
        ''' do not narrow the list.
        ''' </summary>
        Public Function GetUserMenuData(ByVal sHoCode As String, ByVal sUserCode As String, ByVal sUserName As String, ByVal sModuleCode As String, ByVal sMenuKind As String, ByVal sFilter As String) As DataTable
            Using db As New DataAccess()
                Return db.Table("SELECT menuname AS ""MENUNAME"", menuurl AS ""MENUURL"" FROM web_menu WHERE module_code = @p0 AND menuname LIKE '%' || @p1 || '%' ORDER BY menuname", sModuleCode, sFilter & "")
            End Using
        End Function

    End Class

End Namespace
