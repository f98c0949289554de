Namespace Passwordstate

    Public Class PasswordGenerator

        ' The generators whose name contains Filter (all of them for an empty filter), by name.
        Public Shared Function QueryPasswordGenerators(ByVal Filter As String) As DataTable
            Using connection As SqlConnection = Common.OpenConnection()
                Dim command As New SqlCommand("SELECT PasswordGeneratorID, GeneratorName, GeneratorDescription, PG_IncludeAlphaSpecial, PG_LowerCaseChars, PG_UpperCaseChars, PG_NumericChars, PG_SpecialChars, PG_IncludeWordPhrases, PG_MinLength, PG_MaxLength, PG_NumberOfWords FROM PasswordGenerators WHERE GeneratorName LIKE @Filter ORDER BY GeneratorName", connection)
                ' % and _ in Filter are not escaped and keep their LIKE meaning, so a filter of
                ' "a_c" also matches "abc".
                command.Parameters.AddWithValue("@Filter", "%" & Filter & "%")
                Dim PasswordGenerators As New DataTable()
                Dim adapter As New SqlDataAdapter(command)
                ' The filled table stays usable after Using closes the connection.
                adapter.Fill(PasswordGenerators)
                Return PasswordGenerators
            End Using
        End Function

        ' Password lists that used the generator go back to the user's own generator options (ID 0).
        Public Shared Sub DeletePasswordGenerator(ByVal PasswordGeneratorID As String)
            Using connection As SqlConnection = Common.OpenConnection()
                Dim command As New SqlCommand("UPDATE PasswordLists SET PasswordGeneratorID = 0 WHERE PasswordGeneratorID = @PasswordGeneratorID", connection)
                ' CInt throws on an ID that is not a number, before either statement runs.
                command.Parameters.AddWithValue("@PasswordGeneratorID", CInt(PasswordGeneratorID))
                command.ExecuteNonQuery()
                ' Lists are moved off the generator before it is deleted so none refer to a
                ' missing ID; the two steps are not in a transaction, so a failed delete leaves
                ' the lists at 0 and the generator in place.
                command.CommandText = "DELETE FROM PasswordGenerators WHERE PasswordGeneratorID = @PasswordGeneratorID"
                command.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
