Imports System.Configuration
Imports System.Data
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Opens connections to the database named by the connection string "CashClose" in web.config.</summary>
    Friend NotInheritable Class DataAccess

        ''' <summary>
        ''' Hands back an open connection that the caller owns and must dispose.
        ''' </summary>
        Public Shared Function OpenConnection() As NpgsqlConnection
            Dim con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CashClose").ConnectionString)
            con.Open()
            Return con
        End Function

        ''' <summary>Builds a command whose parameters are given as name, value pairs.</summary>
        Public Shared Function NewCommand(con As NpgsqlConnection, sql As String, ParamArray nameValues() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, con)
            ' Takes the arguments two at a time, so ("cmc", 5) adds @cmc = 5; a trailing name
            ' without a value is ignored, and a Nothing value is sent as SQL NULL.
            For i As Integer = 0 To nameValues.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(nameValues(i)), If(nameValues(i + 1), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Runs the query on a connection of its own and returns every row; the connection is
        ''' closed before the table is returned.
        ''' </summary>
        Public Shared Function GetTable(sql As String, ParamArray nameValues() As Object) As DataTable
            Dim table As New DataTable
            Using con As NpgsqlConnection = OpenConnection()
                Using adapter As New NpgsqlDataAdapter(NewCommand(con, sql, nameValues))
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function
    End Class
End Namespace
