Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Runs SQL on the EMR database (connection string "EMR"). Values go in as the parameters
    ''' @p0, @p1, ... in the order given; Nothing goes in as NULL.
    ''' </summary>
    Friend Module DataAccess

        Private Function NewCommand(ByVal connection As NpgsqlConnection, ByVal sql As String, ByVal values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(values(i), DBNull.Value))
            Next
            Return cmd
        End Function

        Private Function Connect() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString)
            connection.Open()
            Return connection
        End Function

        Function GetTable(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using connection As NpgsqlConnection = Connect(), adapter As New NpgsqlDataAdapter(NewCommand(connection, sql, values))
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Function Execute(ByVal sql As String, ByVal ParamArray values() As Object) As Integer
            Using connection As NpgsqlConnection = Connect(), cmd As NpgsqlCommand = NewCommand(connection, sql, values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The upper bound of a date range: Nothing means no bound.</summary>
        Function UpperBound(ByVal toDate As Date) As Date
            Return If(toDate = Nothing, Date.MaxValue.Date, toDate)
        End Function

    End Module

End Namespace
