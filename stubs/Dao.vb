' Stand-in for DAO (Microsoft's Data Access Objects) as NoClone calls it: compacting the
' database. The .mdb here is an SQLite file (see Jet/OleDb.vb); VACUUM INTO writes the
' compacted copy.
Imports Mono.Data.Sqlite

Namespace Global.dao

    Public Class DBEngine
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
            If IO.File.Exists(DstName.Replace("\", "/")) Then Throw New IO.IOException("Database '" & DstName & "' already exists.")
            Using c As New SqliteConnection("Data Source=" & SrcName.Replace("\", "/") & ";Version=3;")
                c.Open()
                Using cmd As New SqliteCommand("VACUUM INTO ?", c)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = DstName.Replace("\", "/")})
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub
    End Class

    Public Class DBEngineClass
        Inherits DBEngine
    End Class
End Namespace
