' Stand-ins for the host's business layer: grid column helpers, document categories,
' parameterised INSERT/UPDATE, document periods and the energy-management helpers.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace TORTERIO.BLL
    Public NotInheritable Class FMCommon
        Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, name As String, headerText As String, dataPropertyName As String, maxLength As Integer, width As Integer,
                                               Optional autoSize As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional isReadOnly As Boolean = False,
                                               Optional visible As Boolean = True, Optional format As String = "", Optional alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft,
                                               Optional toolTip As String = Nothing)
            Dim col As New DataGridViewTextBoxColumn With {.Name = name, .HeaderText = headerText, .DataPropertyName = dataPropertyName, .MaxInputLength = maxLength,
                .Width = width, .AutoSizeMode = CType(autoSize, DataGridViewAutoSizeColumnMode), .ReadOnly = isReadOnly, .Visible = visible, .ToolTipText = toolTip}
            If format <> "" Then col.DefaultCellStyle.Format = format
            col.DefaultCellStyle.Alignment = alignment
            dg.Columns.Add(col)
        End Sub

        Public Shared Sub AddImageColumnToDG(dg As DataGridView, name As String, image As Image, width As Integer, toolTip As String)
            dg.Columns.Add(New DataGridViewImageColumn With {.Name = name, .HeaderText = "", .Image = image, .Width = width, .ToolTipText = toolTip})
        End Sub

        Public Shared Sub AddCheckboxColumnToDG(dg As DataGridView, name As String, headerText As String, dataPropertyName As String, width As Integer,
                                                autoSize As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean, threeState As Boolean)
            dg.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = name, .HeaderText = headerText, .DataPropertyName = dataPropertyName, .Width = width,
                .AutoSizeMode = CType(autoSize, DataGridViewAutoSizeColumnMode), .ReadOnly = isReadOnly, .Visible = visible, .ThreeState = threeState})
        End Sub

        Public Shared Sub AddLinkColumnToDG(dg As DataGridView, name As String, headerText As String, dataPropertyName As String, width As Integer,
                                            autoSize As DataGridViewAutoSizeColumnsMode, isReadOnly As Boolean, visible As Boolean)
            dg.Columns.Add(New DataGridViewLinkColumn With {.Name = name, .HeaderText = headerText, .DataPropertyName = dataPropertyName, .Width = width,
                .AutoSizeMode = CType(autoSize, DataGridViewAutoSizeColumnMode), .ReadOnly = isReadOnly, .Visible = visible})
        End Sub
    End Class

    ''' <summary>Document categories and their words, kept in the host tables DOC_CATEGORY and
    ''' DOC_WORD; an existing entry is left as it is.</summary>
    Public NotInheritable Class FMDocuments
        Public Shared Sub CreateCategory(ds As TORTERIODataSource, categoryId As Integer, name As String, folder As String, pluginName As String)
            ds.ExcecuteNonQuery("insert or ignore into DOC_CATEGORY (categoryid, name, folder, plugin) values (@id, @name, @folder, @plugin)",
                {ds.GetNewParameter("@id", categoryId), ds.GetNewParameter("@name", name), ds.GetNewParameter("@folder", folder), ds.GetNewParameter("@plugin", pluginName)})
        End Sub

        Public Shared Sub CreateWord(ds As TORTERIODataSource, categoryId As Integer, wordId As Integer, folder As String)
            ds.ExcecuteNonQuery("insert or ignore into DOC_WORD (categoryid, wid, folder) values (@id, @wid, @folder)",
                {ds.GetNewParameter("@id", categoryId), ds.GetNewParameter("@wid", wordId), ds.GetNewParameter("@folder", folder)})
        End Sub
    End Class

    ''' <summary>Collects column values and writes them as one parameterised INSERT or UPDATE.</summary>
    Public Class InsertUpateManager
        Private ReadOnly m_ds As TORTERIODataSource
        Private ReadOnly m_table As String
        Private ReadOnly m_data As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly m_where As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ds As TORTERIODataSource, table As String)
            m_ds = ds
            m_table = table
        End Sub

        Public Sub AddDataParameter(column As String, value As Object)
            m_data.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Sub AddWhereParameter(column As String, value As Object)
            m_where.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Function PerformInsert() As Integer
            Dim pars As New List(Of DbParameter)
            Dim names = m_data.Select(Function(d) "[" & d.Key & "]")
            Dim values = m_data.Select(Function(d, i) AddParameter(pars, "@d" & i, d.Value))
            Return m_ds.ExcecuteNonQuery("insert into [" & m_table & "] (" & String.Join(", ", names) & ") values (" & String.Join(", ", values.ToArray()) & ")", pars.ToArray())
        End Function

        Public Function PerformUpdate() As Integer
            Dim pars As New List(Of DbParameter)
            Dim sets = m_data.Select(Function(d, i) "[" & d.Key & "] = " & AddParameter(pars, "@d" & i, d.Value)).ToArray()
            Dim wheres = m_where.Select(Function(w, i) "[" & w.Key & "] = " & AddParameter(pars, "@w" & i, w.Value)).ToArray()
            Dim sql = "update [" & m_table & "] set " & String.Join(", ", sets)
            If wheres.Length > 0 Then sql &= " where " & String.Join(" and ", wheres)
            Return m_ds.ExcecuteNonQuery(sql, pars.ToArray())
        End Function

        Private Function AddParameter(pars As List(Of DbParameter), name As String, value As Object) As String
            pars.Add(m_ds.GetNewParameter(name, value))
            Return name
        End Function
    End Class

    ''' <summary>Period of a document set: the dates the document dialog offers.</summary>
    Public Class Dokumentenlaufzeit
        Public Property DatumFrom As Date
        Public Property DatumTo As Date

        ''' <summary>
        ''' The body is empty, so all eight arguments are ignored. DatumFrom and DatumTo keep Date's
        ''' default of 1 January 0001 unless a caller sets them, and FDoc.Description then shows
        ''' that date.
        ''' </summary>
        Public Sub New(ds As TORTERIODataSource, active As Boolean, mode As Integer, key As String, from As String, [to] As String, jahr As String, useYear As Boolean)
        End Sub
    End Class

    ''' <summary>Parameters of the energy-management process event.</summary>
    Public Class EMExtEParam
        Public ReadOnly Property Jahr As Integer
        Public ReadOnly Property EbbID As Integer
        Public ReadOnly Property ZaehlerID As Integer

        Public Sub New(jahr As Integer, ebbId As Integer, zaehlerId As Integer)
            Me.Jahr = jahr
            Me.EbbID = ebbId
            Me.ZaehlerID = zaehlerId
        End Sub

        Public Overrides Function ToString() As String
            Return Jahr & ";" & EbbID & ";" & ZaehlerID
        End Function
    End Class

    Public NotInheritable Class FMEnergieExterne
        ''' <summary>The meters whose entry of a year is not acknowledged, shown in a list.</summary>
        Public Shared Function GetNichtAbgeschlosseneZaehler(ds As TORTERIODataSource) As DataTable
            Dim dt = ds.RunQuery("select ein.jahr, ein.ebbid, ebb.bezeichnung, ein.zaehler_id, ein.status from T_EM_ENERGIE_EXTERNE_EINGABE ein " &
                                 "left join T_EM_EBB ebb on ebb.ebb_id = ein.ebbid where ifnull(ein.abgeschlossen, 0) = 0 order by ein.jahr, ein.ebbid, ein.zaehler_id")
            Dim f As New Form With {.Text = "Nicht abgeschlossene Zähler (" & dt.Rows.Count & ")", .Width = 700, .Height = 400, .Name = "FNichtAbgeschlossen"}
            f.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .DataSource = dt, .ReadOnly = True})
            f.Show()
            Return dt
        End Function
    End Class
End Namespace

Namespace TORTERIO.BLL.Documents
    Public Enum DocumentAssignType
        EM = 1
        Zaehler = 2
    End Enum
End Namespace

Namespace TORTERIO.PM.Runtime.ClientInterface
    ''' <summary>Process-manager client: events are kept in the host table PM_EVENT so that a
    ''' later start finds them.</summary>
    Public NotInheritable Class PMClient
        Public Shared Function GetEventId(ds As TORTERIODataSource, pluginName As String, creator As String, jahr As Integer) As String
            Dim id = ds.RunQuery("select id from PM_EVENT where plugin = @p and creator = @c and jahr = @j",
                {ds.GetNewParameter("@p", pluginName), ds.GetNewParameter("@c", creator), ds.GetNewParameter("@j", jahr)})
            If id.Rows.Count = 0 Then Return String.Empty
            Return id.Rows(0)(0).ToString()
        End Function

        Public Shared Sub CreateEvent(ds As TORTERIODataSource, pluginName As String, creator As String, jahr As Integer, param As Object)
            ds.ExcecuteNonQuery("insert into PM_EVENT (plugin, creator, jahr, param) values (@p, @c, @j, @param)",
                {ds.GetNewParameter("@p", pluginName), ds.GetNewParameter("@c", creator), ds.GetNewParameter("@j", jahr), ds.GetNewParameter("@param", Convert.ToString(param))})
        End Sub
    End Class
End Namespace

Namespace DOX.Framework.Core
    Public NotInheritable Class DataElements
        ''' <summary>Plan references of an element, from the host table DOX_PLANREF.</summary>
        Public Shared Function GetAssociatedPlans2HID(ds As TORTERIODataSource, hid As String) As DataTable
            Return ds.RunQuery("select REF_TYPE, DWF_NAME, RKV_ID, HID, HANDLE from DOX_PLANREF where HID = @hid", {ds.GetNewParameter("@hid", hid)})
        End Function
    End Class
End Namespace
