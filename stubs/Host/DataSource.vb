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
                Using reader = cmd.ExecuteReader()
                    Return ReadTable(reader)
                End Using
            End Using
        End Function

        ''' <summary>The rows as SqliteDataAdapter.Fill gives them: column types from the declared
        ''' types (BIT Boolean, DATETIME DateTime, ...), a repeated column name numbered (STATUS,
        ''' STATUS1). Except that text in a DATETIME column, which SQL Server would have converted
        ''' when it was written (the plug-in writes a date with ToString, or ''), reads as that
        ''' date instead of failing the whole query.</summary>
        Private Shared Function ReadTable(reader As SqliteDataReader) As DataTable
            Dim dt As New DataTable()
            For i = 0 To reader.FieldCount - 1
                Dim name = reader.GetName(i)
                Dim unique = name
                Dim n = 0
                While dt.Columns.Contains(unique)
                    n += 1
                    unique = name & n
                End While
                dt.Columns.Add(unique, reader.GetFieldType(i))
            Next
            dt.BeginLoadData()
            While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                For i = 0 To reader.FieldCount - 1
                    values(i) = ReadValue(reader, i)
                Next
                dt.LoadDataRow(values, True)
            End While
            dt.EndLoadData()
            Return dt
        End Function

        ''' <summary>A value; for text in a DATETIME column SQL Server's conversion: '' is
        ''' 1900-01-01, other text a date in the session's (German) format, else NULL.</summary>
        Private Shared Function ReadValue(reader As SqliteDataReader, i As Integer) As Object
            Try
                Return reader.GetValue(i)
            Catch ex As FormatException When reader.GetFieldType(i) Is GetType(DateTime)
                Dim text = reader.GetString(i).Trim()
                Dim d As DateTime
                If text = "" Then Return New DateTime(1900, 1, 1)
                If DateTime.TryParse(text, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d) Then Return d
                Return DBNull.Value
            End Try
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
