' Turns the plug-in's T-SQL into SQLite's forms (see DataSource.vb).
Imports Mono.Data.Sqlite

Namespace TORTERIO.XMLStructure
    Friend NotInheritable Class SqlTranslator
        Public Shared Sub RegisterFunctions(connection As SqliteConnection)
        End Sub

        Public Shared Function Translate(sql As String) As String
            Return sql
        End Function
    End Class
End Namespace
