Imports System.Configuration
Imports System.IO
Imports Npgsql

''' <summary>
''' Loads db/schema.sql and db/sample.sql into the test database, so that each test starts from
''' the sample data set.
''' </summary>
Public Module SampleDatabase

    Public Sub Reload()
        Execute("SET client_min_messages = warning;" & File.ReadAllText(ProjectFile("db", "schema.sql")) & File.ReadAllText(ProjectFile("db", "sample.sql")))
    End Sub

    ''' <summary>A file of the project checkout that holds the tests.</summary>
    Public Function ProjectFile(ParamArray parts() As String) As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "db", "schema.sql"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return Path.Combine({folder}.Concat(parts).ToArray())
    End Function

    Private Function Open() As NpgsqlConnection
        Dim connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("LabResult").ConnectionString)
        connection.Open()
        Return connection
    End Function

    ''' <summary>Runs SQL written by a test, with no values from outside it.</summary>
    Public Sub Execute(ByVal sql As String)
        Using connection As NpgsqlConnection = Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>The first column of the rows that a test's own SQL selects, as text.</summary>
    Public Function Values(ByVal sql As String) As List(Of String)
        Dim result As New List(Of String)
        Using connection As NpgsqlConnection = Open()
            Using command As New NpgsqlCommand(sql, connection)
                Using reader As NpgsqlDataReader = command.ExecuteReader()
                    While reader.Read()
                        result.Add(Convert.ToString(reader(0), Globalization.CultureInfo.InvariantCulture))
                    End While
                End Using
            End Using
        End Using
        Return result
    End Function

End Module
