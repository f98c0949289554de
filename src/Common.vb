Imports System.Configuration

Namespace Passwordstate

    Public Class Common

        ' The database that the page's SqlDataSource2 reads too.
        Friend Shared Function OpenConnection() As SqlConnection
            ' The caller owns the returned open connection; each caller here disposes it with
            ' Using. A missing ConnectionStrings entry gives Nothing, so this line then throws.
            Dim connection As New SqlConnection(ConfigurationManager.ConnectionStrings("PasswordstateConnectionString").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ' With no signed-in user, the browser is sent to sign in and then back to the page at ReturnPath.
        Public Shared Sub QuerySessionStatus(ByVal ReturnPath As String)
            If HttpContext.Current.Session("UserID") Is Nothing Then
                ' UrlEncode keeps characters such as & and ? in ReturnPath inside the single
                ' ReturnUrl value; passing True ends the response, so the rest of the calling page
                ' does not run.
                HttpContext.Current.Response.Redirect("/signin.aspx?ReturnUrl=" & HttpUtility.UrlEncode(ReturnPath), True)
            End If
        End Sub

        ''' <summary>
        ''' Complete markup to write into a page as is; stLink_Disabled links show grey with the
        ''' default cursor.
        ''' </summary>
        Public Shared Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & System.Environment.NewLine &
                "    .BaseColor { background-color: #0072c6; color: #ffffff; }" & System.Environment.NewLine &
                "    .stLink, .GridHyperlink { color: #0072c6; text-decoration: none; cursor: pointer; }" & System.Environment.NewLine &
                "    .stLink:hover, .GridHyperlink:hover { text-decoration: underline; }" & System.Environment.NewLine &
                "    .stLink_Disabled { color: #a0a0a0; text-decoration: none; cursor: default; }" & System.Environment.NewLine &
                "</style>"
        End Function

    End Class

End Namespace
