' Stand-in for the host's data source layer. The host runs the plug-in's T-SQL on SQL Server;
' here it runs on an SQLite file (Mono.Data.Sqlite). The SQL stays as the plug-in wrote it:
' SqlTranslator turns what SQLite lacks into SQLite's own forms before each command runs.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace TORTERIO.XMLStructure
    Public Class TORTERIODataSource
        Private ReadOnly m_connection As SqliteConnection

        Public Sub New(databaseFile As String)
            m_connection = New SqliteConnection("Data Source=" & databaseFile & ";Version=3;")
            m_connection.Open()
            SqlTranslator.RegisterFunctions(m_connection)
        End Sub

        Public ReadOnly Property Connection As DbConnection
            Get
                Return m_connection
            End Get
        End Property

        Public Function GetNewParameter(name As String, value As Object) As DbParameter
            ' An Enum binds as its number, as SQL Server's client does.
            If value IsNot Nothing AndAlso value.GetType().IsEnum Then value = Convert.ToInt64(value)
            Return New SqliteParameter(name, If(value, DBNull.Value))
        End Function

        Public Function RunQuery(sql As String) As DataTable
            Return RunQuery(sql, New DbParameter() {})
        End Function

        Public Function RunQuery(sql As String, parameters As DbParameter()) As DataTable
            Return RunQueryTimeOut(sql, 30, parameters)
        End Function

        Public Function RunQueryTimeOut(sql As String, seconds As Integer, Optional parameters As DbParameter() = Nothing) As DataTable
            Using cmd = CreateCommand(sql, parameters)
                cmd.CommandTimeout = seconds
                Dim dt As New DataTable()
                Using adapter As New SqliteDataAdapter(cmd)
                    adapter.Fill(dt)
                End Using
                Return dt
            End Using
        End Function

        Public Function GetFirstRow(sql As String) As DataRow
            Dim dt = RunQuery(sql)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)
        End Function

        Public Function GetValue(sql As String) As Object
            Dim row = GetFirstRow(sql)
            If row Is Nothing OrElse IsDBNull(row(0)) Then Return Nothing
            Return row(0)
        End Function

        Public Function ExcecuteNonQuery(sql As String, Optional parameters As DbParameter() = Nothing) As Integer
            Using cmd = CreateCommand(sql, parameters)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Function CreateCommand(sql As String, parameters As DbParameter()) As SqliteCommand
            Dim cmd = m_connection.CreateCommand()
            cmd.CommandText = SqlTranslator.Translate(sql)
            If parameters IsNot Nothing Then
                For Each p In parameters
                    cmd.Parameters.Add(p)
                Next
            End If
            Return cmd
        End Function
    End Class

    ''' <summary>The host's open project; it hands out its data sources by name. The host
    ''' settings map each name to a database file ("DataSource.&lt;name&gt;=file"); one data
    ''' source is kept per file.</summary>
    Public Class XMLProject
        Private Shared m_active As New XMLProject
        Private ReadOnly m_sources As New Dictionary(Of String, TORTERIODataSource)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property ActiveProject As XMLProject
            Get
                Return m_active
            End Get
        End Property

        Public Function GetDataSource(name As String) As TORTERIODataSource
            Dim file = HostSettings.GetValue("DataSource." & name)
            If file Is Nothing Then Throw New ArgumentException("Unbekannte Datenquelle: " & name)
            If Not m_sources.ContainsKey(file) Then m_sources(file) = New TORTERIODataSource(file)
            Return m_sources(file)
        End Function
    End Class
End Namespace

Namespace TORTERIO.XMLStructure.XMLDocument
    ''' <summary>Plain stand-in for the CAD host's drawing document: it logs what it is asked.</summary>
    Public Class XMLDoc
        Public Shared ReadOnly Property CurrentXMLDoc As New XMLDoc
        Public ReadOnly Property GraphDoc As New GraphDoc
    End Class

    Public Class GraphDoc
        Public Sub DeselectObjects()
            Console.WriteLine("GraphDoc.DeselectObjects")
        End Sub
    End Class
End Namespace
