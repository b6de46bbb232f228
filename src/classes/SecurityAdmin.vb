Imports System.Web

Namespace Passwordstate
    Public Class SecurityAdmin

        ' True when the signed-in user, as the web server names them, holds Role.
        Public Shared Function QueryIfSecurityAdminRole(Role As String) As Boolean
            Dim UserName = HttpContext.Current.Request.ServerVariables("REMOTE_USER")
            Return Common.QueryDatabase("SELECT Role FROM SecurityAdminRoles WHERE UserName = @p0 AND Role = @p1", UserName, Role).Rows.Count > 0
        End Function

    End Class
End Namespace
