' Adds grid columns of several kinds to a DataGridView through shared helpers, and handles the
' control's menu, button, link and session events. Each column helper builds one column from its
' arguments and appends it to the end of the grid's Columns collection. The menu handlers open
' dialogs with the control's m_datasource, and one of them inserts missing ixxtab rows for users
' found through T_EM_EBB. A session value with the key "EnergieEx_ShowZaehler" selects an EBB row
' and a year, then switches to the meter tab.
#Region "Imports"

Imports TORTERIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure


#End Region

Partial Public Class EMExEinMain
    Inherits AbstractPlugInUC

#Region "Private Fields"

    'Required by the Windows Form Designer


#End Region


#Region "Konstruktor"


#End Region

#Region "Properties"

#End Region

#Region "Public Shared Methods"

    ''' <summary>
    ''' Defaults give a column that does not autosize, is editable and visible, and is aligned
    ''' middle-left. The column is bound through DataPropertyName, so it shows values only if the
    ''' grid's data source has a field of that name.
    ''' </summary>
    Public Shared Sub AddTextboxColumnToDG(ByVal dg As DataGridView, ByVal Spaltenname As String, ByVal Headertext As String, ByVal Datenfeldname As String, ByVal maxlenght As Integer, ByVal Spaltenbreite As Integer, Optional ByVal auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True, Optional FormatStyle As String = "", Optional Ausrichtung As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
        Dim col As New DataGridViewTextBoxColumn
        ' MaxInputLength limits only what the user can type, not values that come in through
        ' binding.
        col.MaxInputLength = maxlenght
        col.Width = Spaltenbreite
        col.Name = Spaltenname
        col.HeaderText = Headertext
        col.DataPropertyName = Datenfeldname
        col.AutoSizeMode = auffuellen
        col.ReadOnly = onlyread
        col.Visible = Visible
        ' An empty FormatStyle leaves the cell style's format unset, so values show in their
        ' default text form; a format such as "N2" would show a numeric 3.5 with two decimals.
        If FormatStyle <> String.Empty Then
            col.DefaultCellStyle.Format = FormatStyle
        End If
        col.DefaultCellStyle.Alignment = Ausrichtung
        dg.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' Adds an unbound image column showing the delete icon, with an empty header and a fixed width
    ''' of 30; the name "colDelete" is the key for finding it later in dg.Columns.
    ''' </summary>
    Public Shared Sub dgAddDeleteColumn(ByVal dg As DataGridView)

        Dim col As New DataGridViewImageColumn
        col.Image = My.Resources.i_del
        col.Name = "colDelete"
        col.Width = 30
        col.HeaderText = ""
        dg.Columns.Add(col)

    End Sub
    ''' <summary>
    ''' Works like dgAddDeleteColumn, but with the edit icon and the name "colEdit".
    ''' </summary>
    Public Shared Sub dgAddEditColumn(ByVal dg As DataGridView)

        Dim col As New DataGridViewImageColumn
        col.Image = My.Resources.i_edit
        col.Name = "colEdit"
        col.Width = 30
        col.HeaderText = ""
        dg.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' Follows the same steps as the text column helper but creates a TORTERIO_LinkColumn, and sets
    ''' no input length, format or alignment.
    ''' </summary>
    Public Shared Sub dgAddLinkColumn(ByVal dg As DataGridView, ByVal Spaltenname As String, ByVal Headertext As String, ByVal Datenfeldname As String, ByVal Spaltenbreite As Integer, Optional ByVal auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True)

        Dim col As New TORTERIO_LinkColumn
        col.Width = Spaltenbreite
        col.Name = Spaltenname
        col.HeaderText = Headertext
        col.DataPropertyName = Datenfeldname
        col.AutoSizeMode = auffuellen
        col.ReadOnly = onlyread
        col.Visible = Visible
        dg.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' A checkbox column bound by DataPropertyName, with the same optional defaults as the other
    ''' helpers.
    ''' </summary>
    Public Shared Sub dgAddCheckBoxColumn(ByVal dg As DataGridView, ByVal Spaltenname As String, ByVal Headertext As String, ByVal Datenfeldname As String, ByVal Spaltenbreite As Integer, Optional ByVal auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True)

        Dim col As New DataGridViewCheckBoxColumn
        col.Name = Spaltenname
        col.Width = Spaltenbreite
        col.HeaderText = Headertext
        col.DataPropertyName = Datenfeldname
        col.AutoSizeMode = auffuellen
        col.ReadOnly = onlyread
        col.Visible = Visible
        dg.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' Builds a CalendarColumn with the same settings as the link and checkbox helpers.
    ''' </summary>
    Public Shared Sub dgAddDatumColumn(ByVal dg As DataGridView, ByVal Spaltenname As String, ByVal Headertext As String, ByVal Datenfeldname As String, ByVal Spaltenbreite As Integer, Optional ByVal auffuellen As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None, Optional onlyread As Boolean = False, Optional Visible As Boolean = True)

        Dim col As New CalendarColumn
        col.Name = Spaltenname
        col.Width = Spaltenbreite
        col.HeaderText = Headertext
        col.DataPropertyName = Datenfeldname
        col.AutoSizeMode = auffuellen
        col.ReadOnly = onlyread
        col.Visible = Visible
        dg.Columns.Add(col)

    End Sub

    ''' <summary>
    ''' Passes this control and the help topic path to the plugin manager's ShowHelp.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs)
        PlugInLib.PlugInManager.ShowHelp(Me, "ms-its:hilfesystem.chm::/EnergiemanagementExterneEingabe.chm::/EnergiemanagementExterneEingabe.htm#Ueberschrift")
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the folder dialog is closed.
    ''' </summary>
    Private Sub cmnuOrdner_Click(sender As Object, e As EventArgs) Handles cmnuOrdner.Click
        Dim f As New FOrdnerAngelegt(m_datasource)
        f.ShowDialog()
    End Sub

    Private Sub cmnuUser_Click(sender As Object, e As EventArgs) Handles cmnuUser.Click
        Try
            ' Nothing is read or written unless the user answers Yes.
            If MsgBox("Wollen Sie die Userrechte wirklich automatisch anlegen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim InitPNR As Integer = 1715           'PNR mit der alle EBBs belegt werden sollen

                Dim sSQL As String = ""
                ' Returns one row per distinct pnr1/pnr2 combination of T_EM_EBB. Because of the
                ' left joins, a user number with no ixUser match comes back with NULL ixuser and
                ' id columns. LEN(pnr1) > 0 drops both empty and NULL pnr1 values.
                sSQL += "select distinct  pnr1,ix1.name as ixuser1,ix1.id as id1,pers1.IDENT as ident1," & _
                        "  pnr2,ix2.name as ixuser2 ,ix2.id as id2,pers2.IDENT as ident2" & vbNewLine
                sSQL += "from T_EM_EBB ebb" & vbNewLine
                sSQL += "left join ixUser ix1 on ebb.pnr1 = ix1.PNR" & vbNewLine
                sSQL += "left join ixUser ix2 on ebb.pnr2 = ix2.pnr" & vbNewLine
                sSQL += "left join T_FMS_Person pers1 on pnr1 = pers1.pnr" & vbNewLine
                sSQL += "left join T_FMS_Person pers2 on pnr2 = pers2.pnr" & vbNewLine
                sSQL += "where LEN(pnr1) >0" & vbNewLine

                Dim Daten = m_datasource.RunQuery(sSQL)

                For Each r As DataRow In Daten.Rows
                    ' Only users that exist in ixUser are processed. Checking before inserting
                    ' means a second run adds no new row for a pair that is already stored.
                    If Not IsDBNull(r.Item("ixuser1")) Then
                        ' The id1 value and InitPNR are joined into the SQL text rather than
                        ' passed as parameters.
                        Dim sSQL2 As String = "select * from ixxtab where xid=1 and id1=" & r.Item("id1") & " and id2=" & InitPNR
                        Dim D2 As DataTable = m_datasource.RunQuery(sSQL2)
                        If D2.Rows.Count = 0 Then
                            ' Inserts a row with xid 1, id1 set to the user's ixUser id, and id2
                            ' set to InitPNR.
                            Dim ixx As New BLL.InsertUpateManager(m_datasource, "ixxtab")
                            ixx.AddDataParameter("xid", 1)
                            ixx.AddDataParameter("id1", r.Item("id1"))
                            ixx.AddDataParameter("id2", InitPNR)
                            ixx.PerformInsert()
                        End If
                    End If
                    ' Handles the second user of the row in the same way, using id2 as the ixUser
                    ' id.
                    If Not IsDBNull(r.Item("ixuser2")) Then
                        Dim sSQL2 As String = "select * from ixxtab where xid=1 and id1=" & r.Item("id2") & " and id2=" & InitPNR
                        Dim D2 As DataTable = m_datasource.RunQuery(sSQL2)
                        If D2.Rows.Count = 0 Then
                            Dim ixx As New BLL.InsertUpateManager(m_datasource, "ixxtab")
                            ixx.AddDataParameter("xid", 1)
                            ixx.AddDataParameter("id1", r.Item("id2"))
                            ixx.AddDataParameter("id2", InitPNR)
                            ixx.PerformInsert()
                        End If
                    End If
                Next
                ' Shown after the loop ends, even when every pair already existed and nothing was
                ' inserted.
                MsgBox("Userzuweisung durch", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Any exception, from a query or from one insert, ends the loop. Rows inserted before
            ' that point stay in the table.
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Anlegen der Userrechte " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuVerantw_Click(sender As Object, e As EventArgs) Handles cmnuVerantw.Click
        Try
            ' Opens modally, so any exception the dialog raises while it is shown reaches this
            ' Catch.
            Dim f As New PnrLiegForm(m_datasource)
            f.ShowDialog()

        Catch ex As Exception
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Laden der Verantwortlichen " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnudokumente_Click(sender As Object, e As EventArgs) Handles cmnudokumente.Click
        Dim fDV As New FDokumenteVerschiebenEBB(m_datasource, m_PluginManager)
        fDV.StartPosition = FormStartPosition.CenterParent
        fDV.Text = "Dokumente in neuen EBB verschieben"
        ' Show is not modal and returns at once, so this handler does not wait for the form or
        ' dispose it.
        fDV.Show()
    End Sub

    Private Sub cmdVerwaltung_MouseClick(sender As Object, e As MouseEventArgs) Handles cmdVerwaltung.MouseClick
        ' Opens the context menu at a fixed offset of 10,10 from the button's corner rather than
        ' at the mouse position.
        cmsVerwaltung.Show(sender, 10, 10)
    End Sub

    Private Sub lbDokumentAdd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lbDokumentAdd.LinkClicked
        Try

            ' The document key joins the EBB id and the selected year with a hyphen; for example,
            ' EBB id 17 with year value Y gives "17-Y". As a result, documents are grouped per EBB
            ' and per year.
            Dim f As New BLL.DRARALIO.FDoc(m_datasource, m_PluginManager, Dblayer.DOC_CAT, Dblayer.DOC_WID_Bezugsgroessen, m_EbbID & "-" & tbJahr.Value.ToString, True)

            ' Each of the four document server settings is read from PropertyService by key, with
            ' a default value given alongside the key.
            f.DocServerPath = PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
            f.DocServerVerifyPath = PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
            f.DocServerTimeOut = PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 120)
            f.DocServerUse = PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)

            f.ShowAddLink = True
            f.ShowEntfernenColumn = True

            f.UseDatabaseForDocuments = True

            f.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            f.Dispose()

        Catch ex As Exception
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Hinzufügen eines Dokumentes " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the key "EnergieEx_ShowZaehler" is handled. Its value is split on ';' into an EBB id
    ''' and an optional year.
    ''' </summary>
    Private Sub OnSessionValueChanged(sender As Object, e As SessionValueChangedEventArgs)
        Select Case e.Key
            Case "EnergieEx_ShowZaehler"
                Dim preparationErrorMsg As String = Nothing
                Try
                    Dim parameters() As String = e.NewValue.ToString().Split(";"c)
                    Dim searchStr As String = parameters(0)
                    ' Assigning Nothing to an Integer gives 0, and 0 later means "no year given".
                    Dim searchYear As Integer = Nothing

                    'Clear the filter before navigating
                    txtFilter.Text = ""
                    chkFilterVerantwortlicher.Checked = False

                    'Let the app make the ui operations 
                    'Otherwise it might take to long, and we get concurrenciy/threading errors.
                    Application.DoEvents()

                    Try
                        ' A value without ';' makes parameters(1) throw, and a non-numeric year
                        ' makes CInt throw. Both end in the inner Catch with the invalid-year
                        ' message, and navigation goes on. A value such as "E1;" leaves the year
                        ' at 0.
                        If parameters(1) IsNot Nothing AndAlso parameters(1) IsNot String.Empty AndAlso parameters(1) <> "" Then
                            searchYear = CInt(parameters(1))
                        End If
                    Catch ex As Exception
                        preparationErrorMsg = "Es wurde kein gültiges Jahr angegeben!"
                    End Try

                    Dim selectedRow As DataGridViewRow = Nothing
                    For Each row As DataGridViewRow In dgEbb.Rows
                        ' This is a linear search in which the first row whose colEbbID cell
                        ' equals the id wins.
                        If row.Cells("colEbbID").Value = searchStr Then
                            selectedRow = row
                            Exit For
                        End If
                    Next
                    If selectedRow IsNot Nothing Then
                        selectedRow.Selected = True
                        ' set scroll position
                        dgEbb.FirstDisplayedScrollingRowIndex = selectedRow.Index
                    Else
                        ' Even when the row is not found, the year and the tab are still switched
                        ' below.
                        preparationErrorMsg = "Der EBB-Eintrag konnte nicht gefunden werden!"
                    End If

                    If searchYear <> 0 Then
                        ' Changing tbJahr happens after the row is selected, so the year applies
                        ' to the selected EBB.
                        tbJahr.Value = searchYear
                    End If

                    ' The meter tab is always selected unless an exception was thrown earlier.
                    TabControl1.SelectedTab = tpZaehler

                Catch ex As Exception
                    ' The outer Catch replaces any earlier message with the full exception text.
                    preparationErrorMsg = ex.ToString()
                End Try

                ' Only one message is shown, and the last one set wins. For example, an invalid
                ' year together with an EBB that is not found reports only the EBB message.
                If preparationErrorMsg IsNot Nothing Then
                    MsgBox("Es konnte nicht zu dem gewünschten Element navigiert werden!" + vbNewLine + preparationErrorMsg,
                           MsgBoxStyle.Exclamation)
                End If
        End Select
    End Sub

#Region "IDisposable Support"
    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on an explicit Dispose call (disposing = True),
        ' not from the finalizer path.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#End Region

End Class
