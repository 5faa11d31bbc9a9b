Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>
    ''' Runs SQL on the database named by the "CAS" connection string of web.config. The values are
    ''' passed as the parameters @p0, @p1, ... in their order.
    ''' </summary>
    Friend Module Db
        Function Connect() As NpgsqlConnection
            Dim Con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            Con.Open()
            Return Con
        End Function

        Function Command(ByVal Con As NpgsqlConnection, ByVal Sql As String, ByVal Values() As Object) As NpgsqlCommand
            Dim Cmd As New NpgsqlCommand(Sql, Con)
            For i As Integer = 0 To Values.Length - 1
                Cmd.Parameters.AddWithValue("p" & i, If(Values(i), DBNull.Value))
            Next
            Return Cmd
        End Function

        Function GetTable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Dim Dt As New DataTable
            Using Con = Connect(), Adapter As New NpgsqlDataAdapter(Command(Con, Sql, Values))
                Adapter.Fill(Dt)
            End Using
            Return Dt
        End Function

        Function GetValue(ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
            Using Con = Connect()
                Return Command(Con, Sql, Values).ExecuteScalar()
            End Using
        End Function
    End Module
End Namespace
