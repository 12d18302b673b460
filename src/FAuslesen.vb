' Shows a tree of building types and buildings and a grid of external entries for a chosen year,
' and shows the meters, reference quantities and property contacts of one selected building. The
' constructor builds the grid columns, sets the year range and then builds the tree, where
' LoadKnoten makes a root node with ID 1 that LoadTree hangs type and building nodes under by
' their PID. Selecting a type node reloads the entries grid for that type. Selecting a building
' node or an entry row stores the building in m_EBBID and reloads the three detail areas. The
' fields m_EBBID, m_EbbTypID and m_LiegID, the year in tbJahr and the status checkboxes feed every
' reload. A filter box with a debounce timer narrows the entries grid in memory over m_dt.
Imports TORTERIO.XMLStructure
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports TORTERIO.LogHandler
Imports Secure.Interface

Public Class FAuslesen

    ''' <summary>
    ''' Type nodes keyed by type ID, starting with the root at key 1 from LoadKnoten. Dictionary.Add
    ''' throws on a repeated key, which ends LoadTree in its Catch.
    ''' </summary>
    Private m_EbbTypNodes As New Dictionary(Of Integer, TreeNode)
    ''' <summary>
    ''' Building nodes keyed by ebb_id. LoadKnoten clears both dictionaries before LoadTree fills
    ''' them.
    ''' </summary>
    Private m_EbbNodes As New Dictionary(Of Integer, TreeNode)

    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Policy for the whole feature. LoadTree reads its GroupLevel to decide whether read access is
    ''' checked per building.
    ''' </summary>
    Private m_secPolicy As DRARALIOSecurityPolicy


    ''' <summary>
    ''' The type node whose PID is 0, which is the root from LoadKnoten. It is the only node added
    ''' directly to trvPool; every other node hangs beneath it.
    ''' </summary>
    Private m_ParentNode As EbbTypNode

    ''' <summary>
    ''' Building whose details are shown. It stays 0 until the first selection, and
    ''' tbJahr_ValueChanged skips the building reloads while it is 0.
    ''' </summary>
    Private m_EBBID As Integer
    ''' <summary>
    ''' Type last selected in the tree. 1 means the root and lists all types. Before any selection
    ''' it is 0, and LoadDGZaehlerAbgeschlossen then filters on typ_id = 0.
    ''' </summary>
    Private m_EbbTypID As Integer
    ''' <summary>
    ''' Property ID of the building selected in the tree. LoadDatenZaehler receives it, and the
    ''' document link refuses uploads while it is empty.
    ''' </summary>
    Private m_LiegID As String = ""

    Private m_PluginManager As TORTERIO.PlugInLib.PlugInManager

    ''' <summary>
    ''' Last result of LoadDGZaehlerAbgeschlossen. FillList filters this table in memory instead of
    ''' querying again.
    ''' </summary>
    Private m_dt As DataTable


    ''' <summary>
    ''' The order of calls matters. m_ds must be set before LoadJahresNumericUD, because setting
    ''' tbJahr.Value raises ValueChanged and its handler queries through m_ds. LoadKnoten must run
    ''' before LoadTree, because type nodes look up their parent 1 in m_EbbTypNodes.
    ''' </summary>
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal pluginmanager As TORTERIO.PlugInLib.PlugInManager)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        dgZaehler.AutoGenerateColumns = False

        m_ds = ds
        m_PluginManager = pluginmanager
        ' The check is made once here. Per-building policies are fetched later in LoadTree and in
        ' the document link.
        m_secPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabe")

        ' Builds the columns of the entries grid. Data is bound only later, when a query runs.
        LoadStrukturAbgeschlZaehler()

        LoadJahresNumericUD()
        LoadKnoten()
        LoadTree()

        LoadStrukturZaehler()
        LoadDgStrukturBez()
        ' Setting the placeholder raises TextChanged, and that handler skips FillList while the
        ' text equals the placeholder.
        txtFilter.Text = My.Resources.strFilterBox

    End Sub

    Private Sub LoadJahresNumericUD()
        Try

            ' Minimum and Maximum are set before Value so the new value is inside the range. The
            ' range runs to five years ahead, and the starting year is the previous one.
            tbJahr.Minimum = 1990
            tbJahr.Maximum = Now.Year + 5
            tbJahr.Value = Now.Year - 1

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Empties both dictionaries and the tree, then creates the synthetic root type node with ID 1
    ''' and PID 0. LoadTree attaches group heads and ungrouped types to this root.
    ''' </summary>
    Private Sub LoadKnoten()
        Try
            'Nodes löschen
            m_EbbNodes.Clear()
            m_EbbTypNodes.Clear()
            trvPool.Nodes.Clear()

            Dim dt As New DataTable()
            ' A one-row table with the same column names the type query returns, so the root node
            ' is built from a DataRow like any other type node.
            dt.Columns.AddRange(New DataColumn() {New DataColumn("ID"), New DataColumn("PID"), New DataColumn("Name"), New DataColumn("classid")})
            Dim dr As DataRow = dt.NewRow
            dr.Item("ID") = 1
            dr.Item("PID") = 0
            dr.Item("Name") = "EBB-Gebäudepool"
            dr.Item("classid") = 4
            Dim ebbTypNode As New EbbTypNode(1, 0, dr)
            m_EbbTypNodes.Add(ebbTypNode.ID, ebbTypNode)



        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs in three phases. It reads the types and sets each type's parent, reads the buildings
    ''' and drops those the user may not read, and then links every node to its parent by PID. Any
    ''' exception shows a message box and leaves the tree only partly built.
    ''' </summary>
    Private Sub LoadTree()
        Try


#Region "Typ - Pool"

            Dim strsql As String
            Dim dt As DataTable

            ' Skips types with an empty name. The literal 3 fills classid for type rows, next to 4
            ' for the root and 30 for buildings.
            strsql = "select typ_id,typbezeichnung as name,typkommentar,typgruppe,3 as classid from t_em_ebbtyp where len(typbezeichnung+'') > 0 " & _
                  "  order by typbezeichnung"
            dt = m_ds.RunQuery(strsql)


            Dim typgruppeDic As New Dictionary(Of String, Integer)

            For Each dr As DataRow In dt.Rows
                ' A type whose name equals its group name is the head of that group and hangs
                ' directly under the root (PID 1).
                If dr("name").ToString() = dr("typgruppe").ToString() Then
                    Dim ebbTypNode As New EbbTypNode(CInt(dr("TYP_ID")), 1, dr)
                    m_EbbTypNodes.Add(ebbTypNode.ID, ebbTypNode)
                Else
                    ' The group head's ID is looked up once per group name and cached in
                    ' typgruppeDic. When no type carries the group name, nothing is cached and the
                    ' type goes under the root.
                    If Not typgruppeDic.ContainsKey(dr("typgruppe").ToString()) Then
                        ' Doubling single quotes keeps a group name such as O'Brien valid inside
                        ' the SQL string literal.
                        Dim parentid = m_ds.GetValue("select typ_id from t_em_ebbtyp where typbezeichnung='" + dr("typgruppe").ToString().Replace("'", "''") + "'")

                        If parentid IsNot Nothing Then
                            typgruppeDic.Add(dr("typgruppe").ToString(), CInt(parentid))
                        End If

                    End If

                    If typgruppeDic.ContainsKey(dr("typgruppe").ToString()) Then
                        ' Parent is the group head. For example, a type in group "Schulen" hangs
                        ' under the type named "Schulen".
                        Dim ebbTypNode As New EbbTypNode(CInt(dr("typ_id")), typgruppeDic.Item(dr("typgruppe").ToString()), dr)
                        m_EbbTypNodes.Add(ebbTypNode.ID, ebbTypNode)
                    Else
                        Dim ebbTypNode As New EbbTypNode(CInt(dr("TYP_ID")), 1, dr)
                        m_EbbTypNodes.Add(ebbTypNode.ID, ebbTypNode)
                    End If

                End If


            Next
#End Region



            ' PID is the building's typ_id, so buildings hang under their type. The nodes are
            ' keyed by ebb_id, not by the prefixed id column. Hidden buildings (ausblenden not 0)
            ' are excluded.
            strsql = "select liegid,ebb_id ,'99999' + convert(nvarchar,ebb_id) as id, bezeichnung as name,typ_id as PID,30 as classid " & vbNewLine

            strsql &= "from t_em_ebb where len(bezeichnung + '') > 0 and (ausblenden = 0 or ausblenden is null)" & vbNewLine
            strsql &= "order by bezeichnung"
            '30 ist classid für den EBB(was auch immer)

            dt = m_ds.RunQuery(strsql)

            ' Above group level 100 read access is checked per building. Rows are collected first
            ' and removed afterwards, because removing rows from dt.Rows inside the For Each over
            ' it would break the enumeration. If the check itself throws, the row is removed as
            ' well.
            If m_secPolicy.GroupLevel > 100 Then
                Dim zur_loeschen As New ArrayList
                For Each dr As DataRow In dt.Rows
                    Try
                        ' The policy is fetched per property, using the building's LIEGID.
                        Dim local_secpolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("EnergiemanagementExterneEingabe", dr.Item("LIEGID").ToString)

                        If Not local_secpolicy.AllowRead Then
                            zur_loeschen.Add(dr)
                        End If
                    Catch ex As Exception
                        zur_loeschen.Add(dr)
                    End Try
                Next

                For Each dr As DataRow In zur_loeschen
                    dt.Rows.Remove(dr)
                Next
            End If


            ' Building nodes are created only after filtering, so buildings without read access
            ' never reach m_EbbNodes.
            For Each dr As DataRow In dt.Rows
                Dim ebbNode As New EbbNode(CInt(dr("ebb_id")), CInt(dr("pid")), dr)
                m_EbbNodes.Add(ebbNode.ID, ebbNode)
            Next


            ' Dictionary order does not matter here. A child can be added to a parent node before
            ' that parent is itself attached, and the whole subtree moves with the parent.
            For Each typnode As EbbTypNode In m_EbbTypNodes.Values
                If typnode.PID = 0 Then
                    m_ParentNode = typnode
                End If

                ' The root's PID is 0 and no node has key 0, so the root is never added as a
                ' child.
                If m_EbbTypNodes.ContainsKey(typnode.PID) Then
                    m_EbbTypNodes.Item(typnode.PID).Nodes.Add(typnode)
                End If


            Next

            ' A building whose type is missing from m_EbbTypNodes, for example a type with an
            ' empty name, is left out of the tree. A failure while adding one building is ignored
            ' so the rest still load.
            For Each ebbnode As EbbNode In m_EbbNodes.Values
                If m_EbbTypNodes.ContainsKey(ebbnode.PID) Then
                    Try
                        m_EbbTypNodes.Item(ebbnode.PID).Nodes.Add(ebbnode)
                    Catch e As Exception
                    End Try

                End If

            Next

            ' The root is added last, so the hierarchy already built appears in the tree in one
            ' step.
            If Not m_ParentNode Is Nothing Then
                trvPool.Nodes.Add(m_ParentNode)
            End If

        Catch ex As Exception
            MsgBox("Fehler beim laden des Trees" & ex.Message, MsgBoxStyle.Critical)
        End Try


    End Sub

    ''' <summary>
    ''' Defines the columns of the entries grid. Their data property names match the column names of
    ''' the query in LoadDGZaehlerAbgeschlossen (typbezeichnung, ebbname, ebb_id, jahr).
    ''' </summary>
    Private Sub LoadStrukturAbgeschlZaehler()
        Try
            dgAbgeschlossen.AutoGenerateColumns = False

            AddTextboxColumnToDG(dgAbgeschlossen, "colKnotentyp", "Ebb-Typ", "typbezeichnung", 10, 220, _
                                 DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgAbgeschlossen, "colEbbID", "EBB-ID", "ebb_id", 10, 50, _
                                DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgAbgeschlossen, "colEBB", "EBB", "EBBname", 10, 220, _
                                 DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgAbgeschlossen, "colJahr", "Jahr", "jahr", 10, 80, _
                              DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            ' The second column bound to ebb_id. dgAbgeschlossen_CellClick reads this one by name
            ' to get the building ID of a clicked row.
            AddTextboxColumnToDG(dgAbgeschlossen, "colEBBID", "ebbid", "ebb_id", 10, 100, _
                                DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds and runs the entries query for the selected year and type, then binds the result
    ''' through m_dt. It requires Abgeschlossen = 1 on the entry and adds an OR group over the
    ''' checked status values.
    ''' </summary>
    Private Sub LoadDGZaehlerAbgeschlossen(ByVal TypID As Integer)
        Try
            Dim strSql As String = ""

            strSql &= "select distinct typ.TYPBEZEICHNUNG,ebb.BEZEICHNUNG as ebbname, ebb.ebb_id,eing.jahr" & vbNewLine
            strSql &= "from T_EM_ENERGIE_EXTERNE_EINGABE eing" & vbNewLine
            strSql &= "left join T_EM_EBB ebb on eing.EBBID = ebb.EBB_ID" & vbNewLine
            strSql &= "left join T_EM_EBBTYP typ on ebb.TYP_ID = typ.TYP_ID" & vbNewLine
            strSql &= "where eing.Abgeschlossen = 1" & vbNewLine

            ' jahr is compared as a quoted string made from the spinner value.
            strSql &= "and jahr='" & tbJahr.Value.ToString() & "'" & vbNewLine

            ' ID 1 is the root and lists every type. Any other ID lists only buildings whose own
            ' typ_id equals it, so a group head's ID does not include the buildings of its member
            ' types.
            If TypID <> 1 Then
                strSql &= "and ebb.typ_id=" & TypID
            End If

            Dim iCount As Integer = 0
            If chkAbgeschlossen.Checked Then
                iCount += 1
            End If
            If chkBearbeitung.Checked Then
                iCount += 1
            End If
            If chkOffen.Checked Then
                iCount += 1
            End If

            ' With no status box checked, "1 = 0" makes the query return no rows instead of
            ' ignoring the status.
            If iCount = 0 Then
                strSql = strSql & " and 1 = 0" & vbNewLine
            Else
                ' bFirstOne records whether the opening parenthesis was written. Example: with
                ' Offen and Abgeschlossen checked, iCount is 2, and the query gains " and
                ' (eing.status='Offen'", then " or eing.status='Abgeschlossen'", then ")".
                Dim bFirstOne As Boolean = False
                If chkOffen.Checked Then
                    If iCount = 1 Then
                        strSql &= " and eing.status='Offen'" & vbNewLine
                    Else
                        strSql &= " and (eing.status='Offen'" & vbNewLine
                        bFirstOne = True
                    End If
                End If
                If chkBearbeitung.Checked Then
                    If iCount = 1 Then
                        strSql &= " and eing.status='Bearbeitung'" & vbNewLine
                    Else
                        If Not bFirstOne Then
                            strSql &= " and (eing.status='Bearbeitung'" & vbNewLine
                            bFirstOne = True
                        Else
                            strSql = strSql & "  or eing.status='Bearbeitung'" & vbNewLine
                        End If
                    End If
                End If
                If chkAbgeschlossen.Checked Then
                    If iCount = 1 Then
                        strSql &= " and eing.status='Abgeschlossen'" & vbNewLine
                    Else
                        ' Abgeschlossen is handled last. When iCount > 1 and it is checked, Offen
                        ' or Bearbeitung is also checked and has already opened the parenthesis,
                        ' so a plain "or" is correct here.
                        strSql = strSql & " or eing.status='Abgeschlossen'" & vbNewLine
                    End If
                End If
                If iCount > 1 Then
                    strSql &= ")" & vbNewLine
                End If

            End If


            strSql &= " order by typ.TYPBEZEICHNUNG,jahr,ebb.BEZEICHNUNG"

            ' Replaces m_dt. Any filter text is not reapplied here; picFilter_Click calls FillList
            ' afterwards for that.
            m_dt = m_ds.RunQuery(strSql)

            dgAbgeschlossen.DataSource = m_dt
            lbFilter.Text = "Anzahl: " & m_dt.Rows.Count

            ' With no entries, the meter and reference-quantity grids are unbound so they don't
            ' show data from an earlier selection.
            If m_dt.Rows.Count = 0 Then
                dgBezugsgroessen.DataSource = Nothing
                dgZaehler.DataSource = Nothing
            End If

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim befüllen der Zähler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Filters m_dt in memory through a DataView and shows the matching rows. Each string column is
    ''' tested with LIKE '*text*'. Each numeric column is tested for equality, but only when the
    ''' text is numeric. DateTime columns are skipped. Empty text shows all rows.
    ''' </summary>
    Private Sub FillList(Optional ByVal Filter As String = "")
        Try
            If Filter <> String.Empty AndAlso Filter <> "Suchtext hier eingeben..." Then
                Dim filterStr As String = ""
                'mögliche Spalten zum Filtern überprüfen
                If Not m_dt Is Nothing Then

                    For Each colProp As DataColumn In m_dt.Columns
                        If colProp.DataType.FullName = GetType(String).FullName Then
                            ' Single quotes are doubled and each [ or ] is wrapped in brackets, so
                            ' they match literally in a DataView LIKE. For example, "a]b" becomes
                            ' "a[]]b".
                            filterStr &= colProp.ColumnName & " Like '*" & System.Text.RegularExpressions.Regex.Replace(Filter.Replace("'", "''"), "[\[\]]", "[$0]") & "*' OR "
                        ElseIf colProp.DataType.FullName <> GetType(DateTime).FullName Then
                            If IsNumeric(Filter) Then
                                ' A decimal comma becomes a point, because the filter expression
                                ' needs invariant number format. For example, "12,5" becomes "=
                                ' 12.5".
                                filterStr &= colProp.ColumnName & " =" & Filter.Replace(",", ".") & " OR "
                            End If
                        End If
                    Next

                    If filterStr <> String.Empty AndAlso Not m_dt Is Nothing Then
                        ' Removes the final "OR " (three characters) left by the loop, keeping the
                        ' trailing space before it.
                        filterStr = filterStr.Substring(0, filterStr.Length - 3)
                        Dim dataview As DataView = New DataView(m_dt, filterStr, "", DataViewRowState.CurrentRows)
                        DataGridViewServiceProvider.Fill(dgAbgeschlossen, dataview)
                        lbFilter.Text = "Anzahl: " & dataview.Count
                    Else
                        lbFilter.Text = "keine Daten gefunden!"
                    End If
                End If

            Else
                ' No filter: a view over all current rows of m_dt, and the count shows the full
                ' table.
                Dim DataView As DataView = New DataView(m_dt, "", "", DataViewRowState.CurrentRows)
                DataGridViewServiceProvider.Fill(dgAbgeschlossen, DataView)
                lbFilter.Text = "Anzahl: " & m_dt.Rows.Count
            End If
        Catch ex As Exception
            MsgBox("Fehler beim befüllen. " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Nodes are told apart by their runtime type name. The root is an EbbTypNode, so selecting it
    ''' takes the type branch with ID 1 and lists all types.
    ''' </summary>
    Private Sub trvPool_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvPool.AfterSelect
        If e.Node.Text <> "EBB-Gebäudepool" AndAlso e.Node.GetType().Name = "EbbNode" Then
            m_EBBID = CType(e.Node, EbbNode).ID

            ' The property ID is read before LoadDatenZaehler, which receives m_LiegID. When no
            ' row comes back, m_LiegID keeps its earlier value.
            Dim strqry As String = "select liegid from t_em_ebb where ebb_id=" & m_EBBID
            Dim mydt = m_ds.RunQuery(strqry)
            If mydt.Rows.Count > 0 Then
                m_LiegID = mydt.Rows(0).Item("liegid").ToString
            End If

            LoadDatenZaehler(m_EBBID)
            LoadDatenBezug(m_EBBID)
            LoadDatenLiegInfo(m_EBBID)
        Else
            m_EbbTypID = CType(e.Node, EbbTypNode).ID
            LoadDGZaehlerAbgeschlossen(m_EbbTypID)
        End If


    End Sub

    ''' <summary>
    ''' Header clicks give index -1 and are ignored. Any error while loading is swallowed.
    ''' </summary>
    Private Sub dgAbgeschlossen_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAbgeschlossen.CellClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim dgr As DataGridViewRow = dgAbgeschlossen.Rows(e.RowIndex)
                m_EBBID = CInt(dgr.Cells("colEBBID").Value)
                LoadDatenZaehler(m_EBBID)
                LoadDatenBezug(m_EBBID)
                LoadDatenLiegInfo(m_EBBID)

                ' Setting the tree selection in FindKnotenRekursion raises AfterSelect, which
                ' reloads the same building's details and also sets m_LiegID.
                FindKnoten(dgr.Cells("colEBB").Value.ToString)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler for all three status boxes. The m_ds check skips calls that arrive before the
    ''' constructor has set the data source.
    ''' </summary>
    Private Sub chkOffen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOffen.CheckedChanged, chkBearbeitung.CheckedChanged, chkAbgeschlossen.CheckedChanged
        If Not m_ds Is Nothing Then
            LoadDGZaehlerAbgeschlossen(m_EbbTypID)
            LoadDatenZaehler(m_EBBID)
        End If
    End Sub

    Private Sub FindKnoten(ByVal EBBName As String)
        Try
            FindKnotenRekursion(trvPool.Nodes, EBBName)
        Catch ex As Exception
            MsgBox("Fehler " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first walk over all nodes. The search does not stop at the first match, so the last
    ''' matching node ends up selected.
    ''' </summary>
    Private Sub FindKnotenRekursion(ByVal trv As TreeNodeCollection, ByVal EBBName As String)
        Try
            ' Matching is by display text and by the building ID in m_EBBID, so a type or another
            ' building of the same name is never selected.
            For Each node As TreeNode In trv
                If node.Text = EBBName AndAlso TypeOf node Is EbbNode AndAlso CType(node, EbbNode).ID = m_EBBID Then

                    node.Expand()
                    trvPool.SelectedNode = node
                    trvPool.Select()

                End If
                If node.Nodes.Count > 0 Then
                    FindKnotenRekursion(node.Nodes, EBBName)
                End If
            Next
        Catch ex As Exception
            MsgBox("Fehler " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    '----------------------------------------------------------------------- Liegenschaftsinfo  ---------------------------------------------------------------------------------

    Private Sub LoadDatenLiegInfo(ByVal EBBID As String)
        ' The queries filter on the field m_EBBID, which both callers set just before calling. If
        ' there is no row for the building, the fields keep their previous values.
        Try
            Dim strsql As String

            ' liegid and objid fall back to the values in t_em_ebb_rkv when the building's own
            ' value is 0 or null.
            strsql = "SELECT typgruppe,bezeichnung,strasse,ort,plz,telefon,email,verantwortlich1,verantwortlich2,dwv1,dwv2,adrhg,abteilung,case when liegid = 0 " & vbNewLine & _
                " or liegid is null then t_em_ebb_rkv.lieg_id else liegid end as liegid,case when objid = 0 or objid is null then t_em_ebb_rkv.obj_id else objid end as objid,t_em_ebb.typ_id,pnr1,pnr2,datenlieferant,datenlieferantpnr,teldatenlieferant " & vbNewLine & _
                " FROM T_EM_EBB left join t_em_ebbtyp on t_em_ebb.typ_id = t_em_ebbtyp.typ_id left join t_em_ebb_rkv on t_em_ebb.ebb_id = t_em_ebb_rkv.ebb_id " & vbNewLine & _
            " where t_em_ebb.ebb_id = " & m_EBBID
            Dim dt As DataTable = m_ds.RunQuery(strsql)

            If dt.Rows.Count > 0 Then


                Dim dr As DataRow = dt.Rows(0)

                Dim strabfrageEBB_RKV As String = "select distinct *   from t_em_ebb_rkv where ebb_id=" & m_EBBID

                Dim dtEBB_RKV As DataTable = m_ds.RunQuery(strabfrageEBB_RKV)

                ' Address data comes from the property record only when the building has exactly
                ' one row in t_em_ebb_rkv.
                If dtEBB_RKV.Rows.Count = 1 Then

                    ' A row comes back only when this lieg_id/obj_id pair occurs exactly once in
                    ' t_em_ebb_rkv. That makes the property record match this building alone.
                    Dim strabfragezeileLiegenschaft As String = "select count(lieg_id), lieg_id from dbo.T_EM_EBB_RKV group by lieg_id,obj_id having count(lieg_id)=1 and lieg_id = '" & dr.Item("liegid").ToString.Replace("'", "''") & "' and obj_id='" & dr.Item("objid").ToString.Replace("'", "''") & "'"

                    Dim EBB_RKVanzahlPro_lieg_id As DataTable = m_ds.RunQuery(strabfragezeileLiegenschaft)

                    Dim dtLieg As System.Data.DataTable

                    dtLieg = Dblayer.GetTLiegenschaftsDaten(dtEBB_RKV.Rows(0)("lieg_id"), m_ds)

                    ' Without property data or without a unique pair, the building's own address
                    ' columns are used and the fields stay as they were.
                    If dtLieg.Rows.Count = 0 OrElse EBB_RKVanzahlPro_lieg_id.Rows.Count = 0 Then
                        tbWirtschaftskoerper.Text = dr("bezeichnung").ToString
                        tbStrasse.Text = dr("strasse").ToString
                        tbOrt.Text = dr("ort").ToString
                        tbPLZ.Text = dr("plz").ToString

                    Else
                        ' Property data wins and the address fields become read-only. The street
                        ' is shown as street plus house number.
                        tbWirtschaftskoerper.Text = dtLieg.Rows(0).Item("Wirtschaftskoerper")
                        tbStrasse.Text = dtLieg.Rows(0).Item("strasse") & " " & dtLieg.Rows(0).Item("HAUSNR").ToString
                        tbPLZ.Text = dtLieg.Rows(0).Item("plz")
                        tbOrt.Text = dtLieg.Rows(0).Item("ort")
                        tbWirtschaftskoerper.ReadOnly = True
                        tbStrasse.ReadOnly = True
                        tbPLZ.ReadOnly = True
                        tbOrt.ReadOnly = True
                    End If

                Else
                    tbWirtschaftskoerper.Text = dr("bezeichnung").ToString
                    tbStrasse.Text = dr("strasse").ToString
                    tbOrt.Text = dr("ort").ToString
                    tbPLZ.Text = dr("plz").ToString

                End If


                tbTel.Text = dr("telefon").ToString


                'Wenn kein Ansprechpartner vorhanden ist wird die Telefonnummer und Email von Tbliegenschaften angezeigt. 
                If IsDBNull(dr.Item("pnr1")) OrElse dr.Item("pnr1") = String.Empty Then
                    tbEmail.Text = dr("email").ToString


                    tbErsteVerantwortlicher.Text = dr("verantwortlich1").ToString
                    tbErsterTel.Text = dr("dwv1").ToString
                Else
                    ' The fields are cleared first, so when the person is not found they stay
                    ' empty and show no values from the last building.
                    tbErsteVerantwortlicher.Text = ""
                    tbErsterTel.Text = ""
                    'Neue Berechnung: Telefonnummer und Email kommen aus der Personentabelle 
                    strsql = "select ident,erw.HauptNrBez as hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & dr("pnr1").ToString.Replace("'", "''") & "'"

                    Dim dtAdresse As DataTable = m_ds.RunQuery(strsql)

                    If Not dtAdresse Is Nothing AndAlso dtAdresse.Rows.Count > 0 Then
                        Dim drAdr As DataRow = dtAdresse.Rows(0)
                        tbErsteVerantwortlicher.Text = drAdr.Item("ident").ToString.Trim
                        ' The person number is kept in Tag next to the displayed identifier.
                        tbErsteVerantwortlicher.Tag = dr.Item("pnr1")

                        If drAdr.Item("hauptnummer").ToString <> String.Empty Then

                            ' Phone is shown as main number and extension, for example "1234 /
                            ' 56". Nothing is set when the main number is empty.
                            tbErsterTel.Text = drAdr.Item("hauptnummer") & " / " & drAdr.Item("klappe")
                        End If
                    End If


                    ' The email comes from the person's department. When there is none, or it is
                    ' empty, the building's own email is used.
                    Dim strqry As String = "select email from  T_telvz_vwDienststellen where abtid in  (select AbteilungsID from T_telvz_vwMitarbeiterErw where id ='" & dr("pnr1").ToString.Replace("'", "''") & "' )"
                    Dim dtEmail As DataTable = m_ds.RunQuery(strqry)

                    If dtEmail.Rows.Count > 0 Then

                        If dtEmail.Rows(0).Item("email").ToString = String.Empty Then
                            tbEmail.Text = dr("email").ToString
                        Else
                            tbEmail.Text = dtEmail.Rows(0).Item("email").ToString
                        End If

                    Else
                        tbEmail.Text = dr("email").ToString
                    End If

                End If


                ' A phone stored on the building overrides the phone found for the person.
                If dr("dwv1").ToString <> String.Empty Then
                    tbErsterTel.Text = dr("dwv1")
                End If

                ' Same rules as for the first contact, applied to pnr2.
                If IsDBNull(dr.Item("pnr2")) OrElse dr.Item("pnr2") = String.Empty Then
                    tbZweiterVerantwortlicher.Text = dr("verantwortlich2").ToString
                    tbZweiterTel.Text = dr("dwv2").ToString
                Else
                    tbZweiterVerantwortlicher.Text = ""
                    tbZweiterTel.Text = ""

                    strsql = "select ident,erw.HauptNrBez as  hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & dr("pnr2").ToString.Replace("'", "''") & "'"
                    Dim dtAdresse As DataTable = m_ds.RunQuery(strsql)


                    If Not dtAdresse Is Nothing AndAlso dtAdresse.Rows.Count > 0 Then
                        Dim drAdr As DataRow = dtAdresse.Rows(0)

                        tbZweiterVerantwortlicher.Text = drAdr.Item("ident").ToString.Trim
                        tbZweiterVerantwortlicher.Tag = dr.Item("pnr2")
                        If drAdr.Item("hauptnummer").ToString <> String.Empty Then

                            tbZweiterTel.Text = drAdr.Item("hauptnummer") & " / " & drAdr.Item("klappe")
                        End If

                    End If
                End If


                ' A stored phone for the second contact also overrides the looked-up one.
                If dr("dwv2").ToString <> String.Empty Then
                    tbZweiterTel.Text = dr("dwv2")
                End If

            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Daten", MsgBoxStyle.Critical)
        End Try
    End Sub

    '---------------------------------------------------------- Dokumentation/Bezugsgrößen  ------------------------------------------------------------------------------------------------
    Private Sub LoadDgStrukturBez()
        Try
            dgBezugsgroessen.AutoGenerateColumns = False

            AddTextboxColumnToDG(dgBezugsgroessen, "colBenennung", "Benennung", "Benennung", 10, 250, _
                      DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgBezugsgroessen, "colABK", "ABK.", "abk", 10, 80, _
                                 DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgBezugsgroessen, "colBehNetto", "Beh. Netto", "flaechenetto", 10, 80, _
                                 DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)


            AddTextboxColumnToDG(dgBezugsgroessen, "colBehbrutto", "Beh. Brtto", "flaecheBrutto", 10, 80, _
                             DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)
            AddTextboxColumnToDG(dgBezugsgroessen, "colLichteHoehe", "Lichte Raumhöhe", "lichteRaumhoehe", 10, 80, _
                DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)


            AddTextboxColumnToDG(dgBezugsgroessen, "colLichteBruttoFlaeche", "Bruttogeschoß höhe", "lichteBruttoFlaeche", 10, 110, _
                             DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)


            AddTextboxColumnToDG(dgBezugsgroessen, "colBehVol", "beh. Volumen", "behBruttoVol", 10, 80, _
                 DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight)

            ' Sorting is switched off so the SUMME row appended by LoadDatenBezug stays at the
            ' bottom.
            dgBezugsgroessen.Columns("colBenennung").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colABK").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehNetto").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehbrutto").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colLichteHoehe").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colLichteBruttoFlaeche").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehVol").SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable

            AddTextboxColumnToDG(dgBezugsgroessen, "colAutoid", "autoid", "autoid", 10, 10, _
                                 DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Laden der Struktur.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the reference quantities for the year and building, shows who changed them and their
    ''' status, appends a sum row, and enables the acknowledgment reset from the first row's flag.
    ''' </summary>
    Private Sub LoadDatenBezug(ByVal EBBID As String)
        Try
            Dim dt As DataTable = Dblayer.GetBezugsgroessenByJahrEbbID(m_ds, tbJahr.Value.ToString, EBBID, 1)
            If dt.Rows.Count > 0 Then
                ' Editor and status come from the first row. The text is the fallback used when
                ' the user no longer exists.
                tbGeaendertVonBezug.Text = Dblayer.GetUserNameByUserID(m_ds, dt.Rows(0).Item("cruid"), "Person in RKV-View nicht mehr vorhanden")
                cmbStatus.Text = dt.Rows(0).Item("status").ToString()
            Else
                tbGeaendertVonBezug.Text = ""
                cmbStatus.Text = ""
            End If

            Dim nettsumme As Double = 0
            Dim bruttosumme As Double = 0
            Dim volsumme As Double = 0

            For Each dr As DataRow In dt.Rows
                ' IsNumeric skips DBNull and text, so missing values add nothing to the sums.
                If IsNumeric(dr.Item("flaechebrutto")) Then
                    bruttosumme += dr.Item("flaechebrutto")
                End If
                If IsNumeric(dr.Item("flaechenetto")) Then
                    nettsumme += dr.Item("flaechenetto")
                End If
                If IsNumeric(dr.Item("behBruttoVol")) Then
                    volsumme += dr.Item("behBruttoVol")
                End If

            Next

            ' The sum row uses the table's own schema, so the query must return these column
            ' names.
            Dim dr2 As DataRow = dt.NewRow
            dr2.Item("benennung") = "SUMME:"
            dr2.Item("flaecheNetto") = nettsumme
            dr2.Item("flaechebrutto") = bruttosumme
            dr2.Item("behbruttovol") = volsumme
            ' This is the average storey height, volume divided by gross area: 3000 / 1000 = 3.0,
            ' and 3.0 * 0.9 = 2.7 for the clear room height. With a gross sum of 0 both are 0.
            dr2.Item("lichteBruttoFlaeche") = If(bruttosumme = 0, 0, volsumme / bruttosumme)
            dr2.Item("lichteRaumhoehe") = dr2.Item("lichteBruttoFlaeche") * 0.9

            dt.Rows.Add(dr2)

            dgBezugsgroessen.DataSource = dt

            '******************************************************************************************************************
            '	Bezugsgößen quittieren
            '******************************************************************************************************************
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0).Item("abgeschlossen")) AndAlso dt.Rows(0).Item("abgeschlossen") = True Then
                cmdQuittierungBezugAufheben.Enabled = True
            Else
                cmdQuittierungBezugAufheben.Enabled = False
            End If

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Laden der Daten.", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Resets the acknowledgment (value 0) for the year and building, and reloads only when the
    ''' data layer reports success.
    ''' </summary>
    Private Sub cmdQuittierungBezugAufheben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuittierungBezugAufheben.Click

        Try

            If Dblayer.SetBezugsgroessenQuittieren(m_ds, tbJahr.Value.ToString, m_EBBID, 0) Then
                MsgBox("Quittierung aufgehoben", MsgBoxStyle.Information)
                cmdQuittierungBezugAufheben.Enabled = False
                LoadDatenBezug(m_EBBID)
            End If

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Laden der Daten.", ex)
        End Try

    End Sub


    ''' <summary>
    ''' Shows the area, height and volume columns with two decimals; for example, 2.7 becomes
    ''' "2.70", with the separator of the current culture. The SUMME row is shown in bold.
    ''' </summary>
    Private Sub dgBezugsgroessen_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgBezugsgroessen.CellFormatting
        Dim colname As String = dgBezugsgroessen.Columns(e.ColumnIndex).Name

        If colname = "colBehNetto" OrElse colname = "colBehbrutto" OrElse colname = "colLichteHoehe" OrElse colname = "colLichteBruttoFlaeche" OrElse colname = "colBehVol" Then
            If IsNumeric(e.Value) Then
                e.Value = FormatNumber(e.Value, 2)
            End If
        End If
        If dgBezugsgroessen.Rows(e.RowIndex).Cells("colBenennung").Value = "SUMME:" Then
            ' The font is created only when the row has none yet. The formatting event fires for
            ' every cell and repaint.
            If dgBezugsgroessen.Rows(e.RowIndex).DefaultCellStyle.Font Is Nothing Then dgBezugsgroessen.Rows(e.RowIndex).DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)

            If dgBezugsgroessen.Columns(e.ColumnIndex).Name = "colDelete" Then
                e.Value = My.Resources.blank_gif
            End If
        End If

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim sqlstr As String
            ' Writes the chosen status to every reference-quantity row of the building for the
            ' year. Single quotes in the text are doubled.
            sqlstr = "update T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN set status='" & cmbStatus.Text().Replace("'", "''") & "' where ebbid=" & m_EBBID & " and jahr='" & tbJahr.Value.ToString() & "'"
            m_ds.ExcecuteNonQuery(sqlstr)
            MsgBox("Status geändert", MsgBoxStyle.Information)

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Hinzufügen eines Datensatzes", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A new year reloads the building details only after a building was chosen. The entries grid
    ''' always reloads.
    ''' </summary>
    Private Sub tbJahr_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbJahr.ValueChanged
        If m_EBBID <> 0 Then
            LoadDatenBezug(m_EBBID)
            LoadDatenZaehler(m_EBBID)
        End If

        LoadDGZaehlerAbgeschlossen(m_EbbTypID)
    End Sub

    '--------------------------------------------------------------------- ZaehlerRead interaktiv --------------------------------------------------------------------------------------------------------

    Private Sub LoadStrukturZaehler()
        Try

            AddTextboxColumnToDG(dgZaehler, "colGruppe", "Zählergruppe", "tarifgruppe", 100, 140, _
                 DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgZaehler, "colZaehlernr", "ZählerNr. / Zählername", "zaehler_nrna", 100, 280, _
                        DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            AddTextboxColumnToDG(dgZaehler, "colEnergietraeger", "Energieträger", "Energietraegername", 100, 160, _
                                DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)


            AddTextboxColumnToDG(dgZaehler, "colZaehlerStatus", "Alt/Neu", "Status", 100, 70, _
                                 DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)


            AddTextboxColumnToDG(dgZaehler, "colGruppeID", "", "tgru_id", 100, 60, _
                                DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)


            AddTextboxColumnToDG(dgZaehler, "colZaehlerID", "Zähler_id", "zaehler_id", 100, 180, _
                               DataGridViewAutoSizeColumnsMode.Fill, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            dgAddEditColumn(dgZaehler)

            dgAddLinkColumn(dgZaehler, "colDokument", "", "dokument", 160, DataGridViewAutoSizeColumnsMode.None, True, True)

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Laden der Struktur/Zähler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the meters for the building, its property ID, the year and the three status filters.
    ''' </summary>
    Private Sub LoadDatenZaehler(ByVal EBBID As String)
        Try
            Dim dt As DataTable = Dblayer.GetZaehlerByEBBID(m_ds, CInt(EBBID), m_LiegID, tbJahr.Value.ToString, 1, chkAbgeschlossen.Checked, chkOffen.Checked, chkBearbeitung.Checked)

            dgZaehler.DataSource = dt

        Catch ex As Exception
            LogError(GetType(FAuslesen), "Fehler beim Laden der Daten/Struktur", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A header click gives RowIndex -1, the row lookup then throws, and the empty Catch ignores
    ''' it.
    ''' </summary>
    Private Sub dgZaehler_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgZaehler.CellContentClick
        Try

            Dim tgrID As Integer = CInt(dgZaehler.Rows(e.RowIndex).Cells("colGruppeID").Value)
            Dim ZaehlerID As String = dgZaehler.Rows(e.RowIndex).Cells("colZaehlerID").Value


            Dim ZaehlerNR As String = dgZaehler.Rows(e.RowIndex).Cells("colZaehlernr").Value.ToString

            If dgZaehler.Columns(e.ColumnIndex).Name = "colDokument" Then
                If m_LiegID <> String.Empty Then
                    ' Upload or edit is allowed when either the property-level policy or the
                    ' general policy allows writing.
                    Dim local_secpolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("EnergiemanagementExterneEingabe", m_LiegID)

                    Dim secpolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabe")

                    Dim frm As New TORTERIO.BLL.DRARALIO.FDoc(m_ds, m_PluginManager, Dblayer.DOC_CAT, Dblayer.DOC_WID_ITEM, ZaehlerID, local_secpolicy.AllowWrite Or secpolicy.AllowWrite)
                    frm.DocServerPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
                    frm.DocServerVerifyPath = TORTERIO.PropertyService.Get(Of String)("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
                    frm.DocServerTimeOut = TORTERIO.PropertyService.Get(Of Integer)("RKVView.Documents.Timeout", 2 * 60)
                    frm.DocServerUse = TORTERIO.PropertyService.Get(Of Boolean)("RKVView.Documents.UseDocServer", True)

                    ' Documents are limited to the selected year, from 1 January to 31 December.
                    Dim docLaufzeit As New TORTERIO.BLL.Dokumentenlaufzeit(m_ds, True, 0, ZaehlerID, "", "", tbJahr.Value, True)
                    docLaufzeit.DatumFrom = New Date(tbJahr.Value, 1, 1)
                    docLaufzeit.DatumTo = New Date(tbJahr.Value, 12, 31)

                    frm.DokLaufzeit = docLaufzeit

                    ' Shown modally and then disposed, so the grid is not refreshed until the
                    ' dialog closes.
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    MsgBox("Dem Ebb wurde keine Liegenschaft zugeordnet --> kein Upload möglich.", MsgBoxStyle.Information)

                End If
            ElseIf dgZaehler.Columns(e.ColumnIndex).Name = "colEdit" Then
                Dim frm As FEingabe
                ' The tariff group ID decides which meter kind the entry form opens with. The form
                ' is shown non-modally.
                If tgrID = 1 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Fernwaerme, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 2 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Erdgas, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 3333 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Oel, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 10 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Strom, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 20 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Wasser, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 3 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Holz, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                ElseIf tgrID = 30 Then
                    frm = New FEingabe(m_ds, ZaehlerArt.Motoren, m_EBBID, ZaehlerID, ZaehlerNR, tgrID, AnzeigeEnum.InterneEingabeAuslesen, tbJahr.Value.ToString)
                End If
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Show()


            End If

        Catch ex As Exception

        End Try
    End Sub

    '*************************************************************************************************
    '   Suchbox
    '*************************************************************************************************
    Dim m_lastKeytime As DateTime? = Nothing
    ''' <summary>
    ''' Always-running 250 ms timer for the filter box. OnTimer filters once the typing pauses.
    ''' </summary>
    Private WithEvents m_timer As New Timer With {.Interval = 250, .Enabled = True}

    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilter.KeyDown
        txtFilter.ForeColor = System.Drawing.Color.Black
        m_lastKeytime = Now
    End Sub


    Private Sub OnTimer(sender As Object, e As EventArgs) Handles m_timer.Tick
        If m_lastKeytime.HasValue Then
            ' Filters on the first tick at least 100 ms after the last key, so the filter runs 100
            ' to about 350 ms after typing stops. Clearing the time makes each pause filter only
            ' once.
            If (Now - m_lastKeytime.Value).TotalMilliseconds >= 100 Then
                m_lastKeytime = Nothing
                If TextboxEintrag(txtFilter.Text, "Suchfeld") Then
                    FillList(txtFilter.Text)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' suchlauf-Button Click: Suchfunktion aufrufen
    ''' </summary>
    Private Sub picFilter_Click(sender As Object, e As EventArgs) Handles picFilter.Click
        ' Requeries the entries first, so the filter runs over current database rows and not an
        ' older m_dt.
        If TextboxEintrag(txtFilter.Text, "Suchfeld") Then
            LoadDGZaehlerAbgeschlossen(m_EbbTypID)
            FillList(txtFilter.Text)
        End If
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged
        ' Skips the placeholder. Any other text, including the empty text set on Enter, filters at
        ' once, and empty text shows all rows.
        If Me.txtFilter.Text <> My.Resources.strFilterBox Then
            Me.txtFilter.ForeColor = System.Drawing.Color.Black
            FillList(txtFilter.Text)
        End If
    End Sub

    ''' <summary>
    ''' Removes the placeholder when the box gets focus. Clearing the text raises TextChanged, which
    ''' resets the grid to all rows.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFilter.Enter
        If Me.txtFilter.Text = My.Resources.strFilterBox Then
            Me.txtFilter.ForeColor = System.Drawing.Color.Gray
            Me.txtFilter.SelectionStart = 1
            Me.txtFilter.SelectionLength = 0
            Me.txtFilter.Text = ""
        Else
            Me.txtFilter.ForeColor = IIf(Me.txtFilter.Text.Length > 0, Color.Black, Color.Gray)
        End If
    End Sub

    ''' <summary>
    ''' Puts the placeholder back when the box is left empty, and TextChanged then skips filtering.
    ''' </summary>
    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFilter.Leave
        txtFilter.ForeColor = System.Drawing.Color.Gray
        Me.txtFilter.BackColor = Color.White
        If Me.txtFilter.Text.Length = 0 Then Me.txtFilter.Text = My.Resources.strFilterBox
    End Sub

End Class
