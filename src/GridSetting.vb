Imports Telerik.Web.UI

Namespace Passwordstate

    ' The page size that each user keeps for a grid at a screen resolution: "0" turns paging off.
    Public Class GridSetting

        ''' <summary>
        ''' Uses the size saved by SaveGridSettings for this user, grid and resolution; with no
        ''' saved row the grid keeps its current paging.
        ''' </summary>
        Public Shared Sub LoadGridSettings(ByVal GridName As String, ByVal ScreenResolution As String, ByVal Grid As RadGrid)
            Using connection As SqlConnection = Common.OpenConnection()
                Dim command As New SqlCommand("SELECT PageSize FROM GridSettings WHERE UserID = @UserID AND GridName = @GridName AND ScreenResolution = @ScreenResolution", connection)
                AddKeyParameters(command, GridName, ScreenResolution)
                Dim PageSize As Object = command.ExecuteScalar()
                If PageSize Is Nothing Then
                    Return
                ElseIf PageSize = "0" Then
                    Grid.AllowPaging = False
                Else
                    Grid.AllowPaging = True
                    Grid.PageSize = PageSize
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Deleting first keeps at most one row per user, grid and resolution; without a
        ''' transaction, a failed insert leaves no row, so the next load leaves the grid as it is.
        ''' </summary>
        Public Shared Sub SaveGridSettings(ByVal GridName As String, ByVal ScreenResolution As String, ByVal Grid As RadGrid, ByVal PageSize As String)
            Using connection As SqlConnection = Common.OpenConnection()
                Dim command As New SqlCommand("DELETE FROM GridSettings WHERE UserID = @UserID AND GridName = @GridName AND ScreenResolution = @ScreenResolution", connection)
                AddKeyParameters(command, GridName, ScreenResolution)
                command.ExecuteNonQuery()
                ' The command keeps the three key parameters added above, so only @PageSize is
                ' new.
                command.CommandText = "INSERT INTO GridSettings (UserID, GridName, ScreenResolution, PageSize) VALUES (@UserID, @GridName, @ScreenResolution, @PageSize)"
                command.Parameters.AddWithValue("@PageSize", PageSize)
                command.ExecuteNonQuery()
            End Using
        End Sub

        ' A session with no screen resolution keeps its settings under the empty resolution.
        Private Shared Sub AddKeyParameters(ByVal command As SqlCommand, ByVal GridName As String, ByVal ScreenResolution As String)
            ' Concatenating with "" sends a missing UserID as the empty string instead of leaving
            ' the parameter with no value.
            command.Parameters.AddWithValue("@UserID", "" & HttpContext.Current.Session("UserID"))
            command.Parameters.AddWithValue("@GridName", GridName)
            command.Parameters.AddWithValue("@ScreenResolution", "" & ScreenResolution)
        End Sub

    End Class

End Namespace
