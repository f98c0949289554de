Namespace Passwordstate

    Public Class SecurityAdmin

        ' True when the signed-in user holds the named security administrator role.
        Public Shared Function QueryIfSecurityAdminRole(ByVal Role As String) As Boolean
            Using connection As SqlConnection = Common.OpenConnection()
                Dim command As New SqlCommand("SELECT COUNT(*) FROM SecurityAdministrators WHERE UserID = @UserID AND Role = @Role", connection)
                command.Parameters.AddWithValue("@UserID", "" & HttpContext.Current.Session("UserID"))
                command.Parameters.AddWithValue("@Role", Role)
                ' COUNT(*) comes back as an Integer, so duplicate role rows still give True; a
                ' missing session UserID is sent as "" and matches only rows with an empty UserID.
                Return command.ExecuteScalar() > 0
            End Using
        End Function

    End Class

End Namespace
