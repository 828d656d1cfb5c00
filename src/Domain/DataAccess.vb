Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Runs SQL against the PostgreSQL database named by connectionStrings("LabResult"). Every
    ''' value goes in as a parameter.
    ''' </summary>
    Friend Module DataAccess

        Friend Function OpenConnection() As NpgsqlConnection
            Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("LabResult").ConnectionString)
            connection.Open()
            Return connection
        End Function

        ''' <summary>A parameter; Nothing goes in as NULL.</summary>
        Friend Function Param(ByVal name As String, ByVal value As Object) As NpgsqlParameter
            Return New NpgsqlParameter(name, If(value, DBNull.Value))
        End Function

        Friend Function Query(ByVal sql As String, ByVal ParamArray parameters() As NpgsqlParameter) As DataTable
            Using connection As NpgsqlConnection = OpenConnection()
                Using command As New NpgsqlCommand(sql, connection)
                    command.Parameters.AddRange(parameters)
                    Dim table As New DataTable
                    Using adapter As New NpgsqlDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                    Return table
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Runs the statement once for each set of values, all in one transaction.
        ''' </summary>
        Friend Sub ExecuteEach(ByVal sql As String, ByVal valueSets As IEnumerable(Of NpgsqlParameter()))
            Using connection As NpgsqlConnection = OpenConnection()
                Using transaction As NpgsqlTransaction = connection.BeginTransaction()
                    For Each parameters As NpgsqlParameter() In valueSets
                        Using command As New NpgsqlCommand(sql, connection, transaction)
                            command.Parameters.AddRange(parameters)
                            command.ExecuteNonQuery()
                        End Using
                    Next
                    transaction.Commit()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' The values of a quoted list such as 'A','B' (or A','B, as some callers pass it).
        ''' </summary>
        Friend Function QuotedList(ByVal text As String) As String()
            If IsNothing(text) Then Return New String() {}
            Return text.Split(","c).Select(Function(item) item.Trim().Trim("'"c)).ToArray()
        End Function

        ''' <summary>
        ''' The rows of a table of test keys (BmcSlno, BmcCnt, PdCode, PdSubCode) as parameter sets.
        ''' </summary>
        Friend Function TestKeys(ByVal rows As DataTable) As IEnumerable(Of NpgsqlParameter())
            Return rows.Rows.Cast(Of DataRow).Select(Function(row) New NpgsqlParameter() {
                Param("slno", CInt(row("BmcSlno"))), Param("cnt", CInt(row("BmcCnt"))),
                Param("pd", row("PdCode").ToString()), Param("sub", row("PdSubCode").ToString())}).ToList()
        End Function

    End Module

End Namespace
