' Stand-ins for two host windows: the document dialog FDoc (plain: it shows what it was
' handed) and the report window FReports (lists the report definitions under
' ReportsPath\<folder>, runs the chosen one on the connection and shows its rows).
Imports System.Data.Common
Imports System.IO
Imports TORTERIO.PlugInLib.Helpers.Report
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL.DRARALIO
    Public Class FDoc
        Inherits Form

        Private ReadOnly m_info As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .Name = "txtInfo", .ScrollBars = ScrollBars.Vertical}
        Private ReadOnly m_handedIn As String

        Public Property DocServerPath As String
        Public Property DocServerVerifyPath As String
        Public Property DocServerTimeOut As Integer
        Public Property DocServerUse As Boolean
        Public Property DokLaufzeit As Dokumentenlaufzeit
        Public Property DocAssignPrimaryKey As String
        Public Property DocAssignType As Documents.DocumentAssignType
        Public Property ShowAddLink As Boolean = True
        Public Property ShowEntfernenColumn As Boolean = True
        Public Property UseDatabaseForDocuments As Boolean

        Public Sub New(ds As TORTERIODataSource, pluginManager As PlugInLib.PlugInManager, categoryId As Integer, wordId As Integer, key As String, allowWrite As Boolean, Optional path As String = Nothing)
            Text = "Dokumente"
            Width = 520
            Height = 360
            m_handedIn = "Kategorie: " & categoryId & vbCrLf & "Wort: " & wordId & vbCrLf & "Schlüssel: " & key & vbCrLf &
                         "Schreibrecht: " & allowWrite & vbCrLf & "Pfad: " & path & vbCrLf
            Controls.Add(m_info)
        End Sub

        ''' <summary>Everything the dialog was handed, as it shows it.</summary>
        Public ReadOnly Property Description As String
            Get
                Dim s = m_handedIn & "DocServerPath: " & DocServerPath & vbCrLf & "DocServerVerifyPath: " & DocServerVerifyPath & vbCrLf &
                        "DocServerTimeOut: " & DocServerTimeOut & vbCrLf & "DocServerUse: " & DocServerUse & vbCrLf
                If DokLaufzeit IsNot Nothing Then s &= "Laufzeit: " & DokLaufzeit.DatumFrom.ToShortDateString() & " - " & DokLaufzeit.DatumTo.ToShortDateString() & vbCrLf
                Return s & "Zuweisung: " & DocAssignPrimaryKey & " (" & DocAssignType.ToString() & ")" & vbCrLf &
                       "Hinzufügen: " & ShowAddLink & vbCrLf & "Entfernen: " & ShowEntfernenColumn & vbCrLf & "Dokumente in der Datenbank: " & UseDatabaseForDocuments
            End Get
        End Property

        Protected Overrides Sub OnLoad(e As EventArgs)
            m_info.Text = Description
            Console.WriteLine("FDoc" & vbCrLf & Description)
            MyBase.OnLoad(e)
        End Sub
    End Class

    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            Alle = 0
            Standort = 1
        End Enum

        Private ReadOnly m_folder As String
        Private ReadOnly m_connection As DbConnection
        Private ReadOnly m_list As New ListBox With {.Dock = DockStyle.Left, .Width = 220, .Name = "lstReports"}
        Private ReadOnly m_grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .Name = "dgResult", .AllowUserToAddRows = False}

        Public ReadOnly Property ID As Guid = Guid.NewGuid()
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, Object)

        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler
        Public Event UpdateReportDataSetEvent As EventHandler(Of UpdateReportDataSetEventArgs)

        ''' <summary>
        ''' The orderBy, primaryKey, style and ausgabe arguments are ignored, and Filter and ID are
        ''' read nowhere here. The list holds every *.sql file in the folder, sorted by full path. A
        ''' missing folder just leaves the list empty.
        ''' </summary>
        Public Sub New(reportPath As String, folder As String, orderBy As String(), connection As DbConnection, primaryKey As String, userName As String,
                       style As ReportWindowStyle, ausgabe As EnumReportAusgabe)
            m_folder = Path.Combine(reportPath, folder)
            m_connection = connection
            Text = "Berichte - " & userName
            Width = 900
            Height = 500
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            For Each b In {New Button With {.Text = "Ausführen", .Name = "cmdRun", .AutoSize = True},
                           New Button With {.Text = "Anordnen", .Name = "cmdArrange", .AutoSize = True},
                           New Button With {.Text = "Minimieren", .Name = "cmdMinimize", .AutoSize = True},
                           New Button With {.Text = "Wiederherstellen", .Name = "cmdRestore", .AutoSize = True}}
                buttons.Controls.Add(b)
            Next
            AddHandler buttons.Controls("cmdRun").Click, Sub() RunReport(CStr(m_list.SelectedItem))
            AddHandler buttons.Controls("cmdArrange").Click, Sub() RaiseEvent ArrangeReportWindows(Me, EventArgs.Empty)
            AddHandler buttons.Controls("cmdMinimize").Click, Sub() RaiseEvent MinimizeReportWindows(Me, EventArgs.Empty)
            AddHandler buttons.Controls("cmdRestore").Click, Sub() RaiseEvent RestoreReportWindows(Me, EventArgs.Empty)
            Controls.Add(m_grid)
            Controls.Add(m_list)
            Controls.Add(buttons)
            If Directory.Exists(m_folder) Then
                For Each file In Directory.GetFiles(m_folder, "*.sql").OrderBy(Function(f) f)
                    m_list.Items.Add(Path.GetFileNameWithoutExtension(file))
                Next
            End If
        End Sub

        ''' <summary>Runs a report definition with the SQL parameters it names, lets the
        ''' plug-in update the rows and shows them.</summary>
        Public Sub RunReport(name As String)
            If name Is Nothing Then Return
            Dim sql = File.ReadAllText(Path.Combine(m_folder, name & ".sql"))
            Dim data As New DataTable(name)
            Using cmd = m_connection.CreateCommand()
                cmd.CommandText = sql
                For Each p In SQLParameters.Where(Function(kv) sql.Contains(kv.Key))
                    Dim par = cmd.CreateParameter()
                    par.ParameterName = p.Key
                    par.Value = p.Value
                    cmd.Parameters.Add(par)
                Next
                Using reader = cmd.ExecuteReader()
                    data.Load(reader)
                End Using
            End Using
            Dim e As New UpdateReportDataSetEventArgs With {.ReportName = name, .Data = data}
            RaiseEvent UpdateReportDataSetEvent(Me, e)
            m_grid.DataSource = If(e.UpdatedData, data)
        End Sub
    End Class
End Namespace
