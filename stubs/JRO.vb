' Stands in for the COM library JRO (Microsoft Jet and Replication Objects), which Mono does not have.
' CompactDatabase copies the SQLite file behind the source connection string to the destination
' (VACUUM INTO), the way Jet wrote a compacted copy; the destination must not exist yet.
Imports System.IO
Imports ADODB.AdoCore

Namespace JRO

    Public Class JetEngine
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim src = DataSource(SourceConnection)
            Dim dst = DataSource(Destconnection)
            If Not File.Exists(src) Then Throw Fail(E_FAIL, "Could not find file '" & src & "'.")
            If File.Exists(dst) Then Throw Fail(DB_E_EXISTS, "Database '" & dst & "' already exists.")
            Using c = OpenFile(src, True), cmd = c.CreateCommand()
                cmd.CommandText = "VACUUM INTO '" & dst.Replace("'", "''") & "'"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    Throw Wrap(ex, cmd.CommandText)
                End Try
            End Using
        End Sub
    End Class

    Public Class JetEngineClass
        Inherits JetEngine
    End Class

End Namespace
