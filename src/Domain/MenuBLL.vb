Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Users' rights.
    ''' </summary>
    Public Class MenuBLL
        ''' <summary>The rights (CMENU_UNIQUEID) of the hospital's user in a module. The user name, right type and last argument are not used.</summary>
        Public Function GetUserMenuData(hoCode As String, userCode As String, userName As String, moduleCode As String, rightType As String, unused As String) As DataTable
            Return Query("SELECT R.CMENU_UNIQUEID FROM UserRight R JOIN AppUser U ON U.USER_CODE = R.USER_CODE " &
                         "WHERE U.HO_CODE = @p0 AND R.USER_CODE = @p1 AND R.MODULE_CODE = @p2", hoCode, userCode, moduleCode)
        End Function
    End Class
End Namespace
