' Stand-in for the Oracle client (Oracle.DataAccess.Client): the program's connection and
' transaction, handed on to Npgsql against the PostgreSQL that the settings file names.
Imports Npgsql

Namespace Oracle.DataAccess.Client

    Public Class OracleConnection
        Friend ReadOnly Npg As NpgsqlConnection

        Public Sub New(ByVal connectionString As String)
            Npg = New NpgsqlConnection(connectionString)
        End Sub

        Public Sub Open()
            Npg.Open()
        End Sub

        Public Sub Close()
            Npg.Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(Npg.BeginTransaction())
        End Function

        ''' <summary>A command with its values as parameters @p0, @p1, ...</summary>
        Friend Function Command(ByVal sql As String, ParamArray values() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(sql, Npg)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("p" & i, values(i))
            Next
            Return cmd
        End Function

        ''' <summary>Runs a query and returns its rows.</summary>
        Friend Function Table(ByVal sql As String, ParamArray values() As Object) As DataTable
            Dim dt As New DataTable
            Using rdr As NpgsqlDataReader = Command(sql, values).ExecuteReader()
                dt.Load(rdr)
            End Using
            Return dt
        End Function
    End Class

    Public Class OracleTransaction
        Private ReadOnly mtrn As NpgsqlTransaction

        Friend Sub New(ByVal trn As NpgsqlTransaction)
            mtrn = trn
        End Sub

        Public Sub Commit()
            mtrn.Commit()
        End Sub

        Public Sub Rollback()
            mtrn.Rollback()
        End Sub
    End Class

End Namespace
