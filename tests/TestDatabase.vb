Imports System.Configuration
Imports System.IO
Imports Npgsql

' The tests share one database and one site: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Loads db/ipmarking.sql afresh (schema and sample data) into the database of the "FAInterface"
''' connection string, the one that start.sh set up and the site uses.
''' </summary>
Public Module TestDatabase

    Public Function RepositoryRoot() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(folder.FullName, "db", "ipmarking.sql"))
            folder = folder.Parent
        Loop
        Return folder.FullName
    End Function

    Public Sub Reset()
        Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("FAInterface").ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand("SET client_min_messages = warning; " & File.ReadAllText(Path.Combine(RepositoryRoot(), "db", "ipmarking.sql")), con)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Module
