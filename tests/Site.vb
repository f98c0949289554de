Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports Xunit

' The site as the README's start script serves it, on a fresh database that each test fills with its own rows.
Public Class Site
    Implements IDisposable

    Public Const PageUrl As String = "http://127.0.0.1:8089/admin/passwordgenerator/default.aspx"
    ''' <summary>
    ''' Shared so that the shared Reset, AddGenerator and Sql can reach it, and given a new GUID on
    ''' each run so the database file never collides with one from an earlier run.
    ''' </summary>
    Public Shared Database As String = Path.Combine(Path.GetTempPath(), "pg-tests-" & Guid.NewGuid().ToString("N") & ".db")
    Private ReadOnly server As Process

    Public Sub New()
        Dim root As String = AppContext.BaseDirectory
        While Not File.Exists(Path.Combine(root, "start.sh"))
            ' Walks up from the build output folder until it finds the folder holding start.sh;
            ' the trailing separator is trimmed first, or GetDirectoryName would return the same
            ' folder again.
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim start As New ProcessStartInfo("bash", Path.Combine(root, "start.sh"))
        start.Environment("PORT") = "8089"
        start.Environment("DB") = Database
        server = Process.Start(start)
        Using client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False})
            For attempt As Integer = 1 To 120
                Try
                    ' A Found redirect means the server is up and sending anonymous visitors to
                    ' sign in; a refused connection surfaces as an AggregateException from Result,
                    ' and 120 tries at 500 ms give it about a minute.
                    If client.GetAsync(PageUrl).Result.StatusCode = HttpStatusCode.Found Then Return
                Catch ex As AggregateException
                End Try
                Threading.Thread.Sleep(500)
            Next
        End Using
        Throw New TimeoutException("The site did not start.")
    End Sub

    ' Empties the tables and puts back the default generator and the security admin "admin".
    Public Shared Sub Reset()
        ' Runs as one batch through Sql, clearing every table before adding back the fixed
        ' administrator row.
        Sql("DELETE FROM PasswordGenerators; DELETE FROM PasswordLists; DELETE FROM SecurityAdministrators; DELETE FROM GridSettings;" &
            "INSERT INTO SecurityAdministrators VALUES ('admin', 'PS Password Generator Policies');")
        AddGenerator(1, "Default Password Generator")
    End Sub

    Public Shared Sub AddGenerator(id As Integer, name As String, Optional flags As String = "1, 1, 1, 1, 1, 0")
        ' The flags fill six columns as written, and the last three values are derived from the
        ' id: for id 1 they are 8, 21 and 1.
        Sql($"INSERT INTO PasswordGenerators VALUES ({id}, '{name}', 'About {name}', {flags}, {id + 7}, {id + 20}, {id Mod 5})")
    End Sub

    Public Shared Function Sql(statement As String) As String
        Using connection As New SqliteConnection("Data Source=" & Database)
            connection.Open()
            ' ExecuteScalar gives the first column of the first row, and Convert.ToString turns no
            ' result or a null into an empty string.
            Return Convert.ToString(New SqliteCommand(statement, connection).ExecuteScalar())
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills the whole process tree, so the server started by bash stops too, then waits before
        ' deleting the database file.
        server.Kill(True)
        server.WaitForExit()
        File.Delete(Database)
    End Sub
End Class

''' <summary>
''' xUnit builds one Site for every test class in the "Site" collection and disposes it after they
''' all finish.
''' </summary>
<CollectionDefinition("Site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of Site)
End Class

' A browser session: signs in, reads the page's hidden fields and posts back.
Public Class Browser
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.AllowAutoRedirect = False, .CookieContainer = New CookieContainer()})
    Public Page As String

    Public Function SignIn(userId As String, Optional fields As String = "") As HttpResponseMessage
        Dim response As HttpResponseMessage = client.GetAsync(Site.PageUrl).Result
        Dim signInUrl As New Uri(New Uri(Site.PageUrl), response.Headers.Location)
        ' The extra fields are appended unencoded, so each must start with "&" and be encoded by
        ' the caller.
        client.PostAsync(signInUrl, New StringContent($"UserID={userId}&ReturnUrl={Uri.EscapeDataString(signInUrl.Query.Split("=")(1))}{fields}",
            Text.Encoding.UTF8, "application/x-www-form-urlencoded")).Wait()
        Return Open()
    End Function

    Public Function Open() As HttpResponseMessage
        Return Keep(client.GetAsync(Site.PageUrl).Result)
    End Function

    Public Function PostBack(target As String, argument As String, ParamArray fields As String()) As HttpResponseMessage
        Dim form As New Dictionary(Of String, String)
        ' The hidden fields, such as the view state, are carried into the post; values are
        ' HTML-decoded here because FormUrlEncodedContent encodes them again.
        For Each field As Match In Regex.Matches(Page, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            form(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        ' Fields come as name/value pairs that override hidden values; an odd count throws on the
        ' missing value.
        For index As Integer = 0 To fields.Length - 1 Step 2
            form(fields(index)) = fields(index + 1)
        Next
        Return Keep(client.PostAsync(Site.PageUrl, New FormUrlEncodedContent(form)).Result)
    End Function

    Private Function Keep(response As HttpResponseMessage) As HttpResponseMessage
        ' Only a 200 replaces Page, so after a redirect or an error the previous page stays
        ' readable.
        If response.StatusCode = HttpStatusCode.OK Then Page = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    ' The generators' names, in the grid's order.
    Public Function Names() As List(Of String)
        Return Regex.Matches(Page, "class=""GridHyperlink"" href=""[^""]*"">([^<]*)<").Select(Function(match) match.Groups(1).Value).ToList()
    End Function

    ' The postback target of the name link or the action menu of the row that shows the generator.
    Public Function RowControl(name As String, control As String) As String
        ' The row number is the name's position in the grid, so the third name gives
        ' "RadGrid1$r2$" plus the control, and an absent name gives r-1.
        Return $"RadGrid1$r{Names().IndexOf(name)}${control}"
    End Function
End Class
