Imports Mono.Data.Sqlite

Namespace Cylaza.Sysatro.CAS.SqlDataLayer
    ''' <summary>
    ''' The one place that opens the database named "CAS" in Web.config. Values reach the SQL
    ''' only as parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Public Class SqlHelper
        Private Shared Function CreateCommand(sql As String, values() As Object) As SqliteCommand
            Dim connection As New SqliteConnection(System.Configuration.ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            Dim command As New SqliteCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                ' Nothing is bound as DBNull.Value so that it reaches the table as SQL NULL.
                command.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Return command
        End Function

        Public Shared Function GetDataTable(sql As String, ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            ' Disposing both the command and its connection here closes the connection even when
            ' the query throws.
            Using command As SqliteCommand = CreateCommand(sql, values), connection As SqliteConnection = command.Connection
                connection.Open()
                Using reader As SqliteDataReader = command.ExecuteReader()
                    ' Load copies every row before the reader and connection close, so the
                    ' returned table stays usable afterwards.
                    table.Load(reader)
                End Using
            End Using
            Return table
        End Function

        Public Shared Function ExecuteNonQuery(sql As String, ParamArray values() As Object) As Integer
            Using command As SqliteCommand = CreateCommand(sql, values), connection As SqliteConnection = command.Connection
                connection.Open()
                ' Returns the affected row count; the connection closes as the Using block exits.
                Return command.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
