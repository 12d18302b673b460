' Loads a table of records into the grid dgEbb, lets the user narrow it with a text filter, and on
' selection fills the detail panels for the chosen row. LoadDaten fetches rows according to the
' user's security level and stores them in m_dt. FillList always filters over m_dt, so LoadDaten
' must have run first. LoadData stores m_LiegID and m_EbbID before calling the detail loaders,
' which partly read these fields instead of their parameters. The reference-size grid gets a
' computed SUMME row appended to the same DataTable before binding, and the delete handler reloads
' it afterwards.
Imports System.Runtime.CompilerServices
Imports TORTERIO.PlugInLib
Imports TORTERIO.PM.Runtime.ClientInterface
Imports WeifenLuo.WinFormsUI
Imports TORTERIO.XMLStructure
Imports TORTERIO.CommonDB
Imports TORTERIO.RKVView
Imports TORTERIO.BLL

Imports TORTERIO.RKVView.CommonUIControls
Imports TORTERIO.RKVView.CommonUIControls.Tools

Partial Public Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Methods"

    Private Sub LoadDaten()
        Try
            Dim dt As DataTable
            ' Three access paths. A group level up to 100 sees all rows, or only the current
            ' user's PNR rows when the checkbox is ticked. Otherwise a data-supplier policy below
            ' 9999 queries by PNR and user ID. Everyone else gets all rows, then each row is kept
            ' only if the read policy for its LIEGID allows it.
            If m_SecPolicy.GroupLevel <= 100 Then
                If chkFilterVerantwortlicher.Checked Then
                    dt = Dblayer.GetEbbs(m_datasource, TORTERIO.Security.DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.PNR)
                Else
                    dt = Dblayer.GetEbbs(m_datasource)
                End If
            ElseIf m_SecPolicyUseDatenlieferant.GroupLevel < 9999 Then
                dt = Dblayer.GetEbbs(m_datasource, TORTERIO.Security.DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.PNR, TORTERIO.Security.DRARALIOSecurity.DRARALIOSecurityProvider.CurrentUser.ID)
            Else
                dt = Dblayer.GetEbbs(m_datasource)
                ' Rows to drop are collected first and removed after the loop, because removing
                ' from dt.Rows while enumerating it would break the enumeration.
                Dim rowsToRemove As New ArrayList
                For Each r As DataRow In dt.Rows
                    Try
                        ' If the policy lookup throws, the row is removed as well.
                        Dim policy = TORTERIO.Security.DRARALIOSecurity.DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(Me.ProvidedName, r.Item("LIEGID").ToString())
                        If Not policy.AllowRead Then
                            rowsToRemove.Add(r)
                        End If
                    Catch ex As Exception
                        rowsToRemove.Add(r)
                    End Try
                Next

                For Each r As DataRow In rowsToRemove
                    dt.Rows.Remove(r)
                Next
            End If


            ' m_dt is replaced only once the whole table is built; if anything above throws, the
            ' previous table stays in m_dt.
            m_dt = dt

            ' Without an argument FillList binds all current rows and sets the count label; the
            ' following Fill then binds m_dt itself to the grid.
            FillList()
            DataGridViewServiceProvider.Fill(dgEbb, m_dt)
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Laden der Daten. ", ex)
        End Try
    End Sub

    Private Sub FillList(Optional Filter As String = "")
        Try
            ' The placeholder text of the empty filter box counts as no filter, so the full list
            ' is shown.
            If Filter <> String.Empty AndAlso Filter <> Me.FilterEmptyText Then 'nach Filter suchen
                Dim strFilter As String = ""
                If Not m_dt Is Nothing Then

                    For Each column As DataColumn In m_dt.Columns

                        ' Builds one RowFilter expression joined with OR across all columns.
                        ' String columns get a Like test: quotes are doubled and [ and ] are
                        ' wrapped in brackets, so "a[b" becomes "a[[]b" and is matched literally.
                        If column.DataType.FullName = GetType(String).FullName Then 'string spalten
                            strFilter = strFilter & column.ColumnName & " Like '*" & System.Text.RegularExpressions.Regex.Replace(Filter.Replace("'", "''"), "[\[\]]", "[$0]") & "*' OR "
                        ElseIf column.DataType.FullName = GetType(DateTime).FullName Then
                        ElseIf IsNumeric(Filter) Then '8Zahlen
                            strFilter = strFilter & column.ColumnName & " =" & Filter.Replace(",", ".") & " OR "
                        End If

                    Next
                    If strFilter <> String.Empty AndAlso m_dt IsNot Nothing Then

                        ' Cuts the last three characters "OR " from the trailing " OR ", leaving a
                        ' valid expression with a trailing space.
                        strFilter = strFilter.Substring(0, strFilter.Length - 3)
                        Dim myview As New DataView(m_dt, strFilter, "", DataViewRowState.CurrentRows)
                        DataGridViewServiceProvider.Fill(dgEbb, myview)
                        lbFilter.Text = "Anzahl: " & myview.Count    'Anzahl gefundener Datensätze

                        ' With exactly one match the row is selected, which raises
                        ' SelectionChanged and loads its details.
                        If myview.Count = 1 Then
                            For Each row As Windows.Forms.DataGridViewRow In dgEbb.Rows

                                row.Selected = True

                            Next
                        End If
                    Else
                        ' Reached only when no column produced a term, for example non-numeric
                        ' text and no string columns; a built filter with no matches shows
                        ' "Anzahl: 0" instead.
                        lbFilter.Text = "keine Daten gefunden!"
                    End If
                End If
            Else 'alles anzeigen
                ' If m_dt is still Nothing here, the exception is caught and shown in a message
                ' box.
                DataGridViewServiceProvider.Fill(dgEbb, New DataView(m_dt, "", "", DataViewRowState.CurrentRows))

                lbFilter.Text = "Anzahl: " & m_dt.Rows.Count 'AUsgabe aller Ebbs


            End If
        Catch ex As Exception
            MsgBox("Fehler beim befüllen. " & ex.Message)
        End Try
    End Sub

    Private Sub CreatePMEvent()

        ' Until the start of 30 October, makes sure the event for the previous year exists. An
        ' empty event id from the lookup means there is none yet, so in year N the event for N-1
        ' is created once.
        If Now <= New Date(Now.Year, 10, 30) Then


            If PMClient.GetEventId(m_datasource, Me.ProvidedName, "EventCreator", Now.Year - 1) = String.Empty Then
                Dim oEventParamEx As New TORTERIO.BLL.EMExtEParam(Now.Year - 1, 0, 0)
                PMClient.CreateEvent(m_datasource, Me.ProvidedName, "EventCreator", Now.Year - 1, oEventParamEx)
            End If
        End If
    End Sub

#End Region


#Region "Events"

    Private Sub dgEbb_SelectionChanged(sender As Object, e As EventArgs) Handles dgEbb.SelectionChanged
        Try
            ' Only the first selected row is loaded. Any exception from the detail loaders is
            ' swallowed here, which can leave the panels partly updated.
            If dgEbb.SelectedRows.Count > 0 Then
                LoadData(dgEbb.SelectedRows(0))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LoadData(row As DataGridViewRow)

        ' The IDs go into fields first because later code reads m_EbbID and m_LiegID. For example,
        ' LoadDatenLiegInfo builds its query from m_EbbID and ignores its parameter.
        m_LiegID = row.Cells("colLiegID").Value.ToString()
        m_EbbID = row.Cells("colEbbID").Value
        LoadDatenZaehler(m_EbbID)
        LoadDatenLiegInfo(m_EbbID)
        LoadDatenBezug(m_EbbID)
        ' Runs after LoadDatenBezug and clears only the single-entry text boxes, so the
        ' reference-size grid keeps the new data.
        DelTextboxenBezug()
        LoadVerbrauchsreport(m_EbbID)
        LoadVerbrauchsreportEKZ(m_EbbID)
        LoadBerechtigung()
    End Sub

    Private Sub DelTextboxenBezug()
        Try
            tbNetto.Text = ""
            tbBrutto.Text = ""
            tbLichteRaumhoehe.Text = ""
            tbGeschosshoehe.Text = ""
            tbBenennung.Text = ""
            tbAbk.Text = ""
            tbBruttovol.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkFilterVerantwortlicher_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterVerantwortlicher.CheckedChanged
        LoadDaten()
    End Sub

    Private Sub cmdDatenEingabe_Click(sender As Object, e As EventArgs) Handles cmdDatenEingabe.Click
        ' Opened non-modally, so nothing on this form is reloaded when it closes.
        Dim form As New FAuslesen(m_datasource, m_PluginManager) With {
            .StartPosition = FormStartPosition.CenterParent
        }
        form.Show()
    End Sub

    Private Sub cmdProzess_Click(sender As Object, e As EventArgs) Handles cmdProzess.Click
        FMEnergieExterne.GetNichtAbgeschlosseneZaehler(m_datasource)
    End Sub
    ''' <summary>
    ''' Returns False and warns with the field name when the value is Nothing, blank or whitespace,
    ''' or contains ' or #; otherwise returns True.
    ''' </summary>
    Public Shared Function TextboxEintrag(el As String, tbFeld As String) As Boolean
        If (el Is Nothing Or Trim(el) = String.Empty) Then
            MsgBox(tbFeld & " muß ausgefüllt werden!", vbExclamation)
            Return False
        ElseIf el.Contains("'") Or el.Contains("#") Then
            MsgBox(tbFeld & " darf keine Sonderzeichen beinhalten!", vbExclamation)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub LoadDatenLiegInfo(EBBID As String)
        Try
            ' Both CASE expressions fall back to the lieg_id and obj_id of the RKV link table when
            ' the record's own value is 0 or null.
            Dim strSQL As String = "SELECT typgruppe,bezeichnung,strasse,ort,plz,telefon,email,verantwortlich1,verantwortlich2,dwv1,dwv2,adrhg,abteilung,case when liegid = 0 " & vbCrLf
            strSQL = strSQL & " or liegid is null then t_em_ebb_rkv.lieg_id else liegid end as liegid,case when objid = 0 or objid is null then t_em_ebb_rkv.obj_id else objid end as objid,t_em_ebb.typ_id,pnr1,pnr2,datenlieferant,datenlieferantpnr,teldatenlieferant " & vbCrLf
            strSQL = strSQL & " FROM T_EM_EBB left join t_em_ebbtyp on t_em_ebb.typ_id = t_em_ebbtyp.typ_id left join t_em_ebb_rkv on t_em_ebb.ebb_id = t_em_ebb_rkv.ebb_id " & vbCrLf
            strSQL = strSQL & " where t_em_ebb.ebb_id = " & m_EbbID
            Dim rk As DataTable = m_datasource.RunQuery(strSQL)
            If rk.Rows.Count > 0 Then
                Dim rEbb As DataRow = rk.Rows(0)

                Dim strEbbrkv As String = "select distinct *   from t_em_ebb_rkv where ebb_id=" & m_EbbID
                Dim dtEbbrkv = m_datasource.RunQuery(strEbbrkv)
                ' Master property data is used only when the record has exactly one RKV link, that
                ' lieg/obj pair occurs once in the link table, and master rows exist. The address
                ' fields are then made read-only. In every other case the record's own address
                ' fields are shown.
                If dtEbbrkv.Rows.Count = 1 Then
                    Dim strEbbrkvLiegObjID As String = "select count(lieg_id), lieg_id from dbo.T_EM_EBB_RKV group by lieg_id,obj_id having count(lieg_id)=1 " &
                        "and lieg_id = '" & rEbb("liegid").ToString().Replace("'", "''") & "' and obj_id='" & rEbb("objid").ToString().Replace("'", "''") & "'"
                    Dim dtEbbrkvLiegID = m_datasource.RunQuery(strEbbrkvLiegObjID)

                    Dim dt As DataTable = Dblayer.GetTLiegenschaftsDaten(dtEbbrkv.Rows(0)("lieg_id"), m_datasource)
                    If dt.Rows.Count = 0 OrElse dtEbbrkvLiegID.Rows.Count = 0 Then
                        tbWirtschaftskoerper.Text = rEbb("bezeichnung").ToString()
                        tbStrasse.Text = rEbb("strasse").ToString()
                        tbOrt.Text = rEbb("ort").ToString()
                        tbPLZ.Text = rEbb("plz").ToString()
                    Else
                        tbWirtschaftskoerper.Text = dt.Rows(0).Item("Wirtschaftskoerper")
                        tbStrasse.Text = dt.Rows(0).Item("strasse") & " " & dt.Rows(0).Item("HAUSNR").ToString()
                        tbPLZ.Text = dt.Rows(0).Item("plz")
                        tbOrt.Text = dt.Rows(0).Item("ort")

                        tbWirtschaftskoerper.ReadOnly = True
                        tbStrasse.ReadOnly = True
                        tbPLZ.ReadOnly = True
                        tbOrt.ReadOnly = True
                    End If
                Else
                    tbWirtschaftskoerper.Text = rEbb("bezeichnung").ToString()
                    tbStrasse.Text = rEbb("strasse").ToString()
                    tbOrt.Text = rEbb("ort").ToString()
                    tbPLZ.Text = rEbb("plz").ToString()
                End If

                tbTel.Text = rEbb("telefon").ToString()
                tbErsterTel.Text = ""
                tbZweiterTel.Text = ""
                ' The empty-string test covers grids that turn DBNull into text. Without pnr1,
                ' name, phone and email come from the record's free-text fields.
                If IsDBNull(rEbb("pnr1")) OrElse rEbb("pnr1") = String.Empty Then 'string.empty wenn in datasource bei grid das system.dbnull in string convertiert wird
                    tbEmail.Text = rEbb("email").ToString()
                    tbErsteVerantwortlicher.Text = rEbb("verantwortlich1").ToString()
                    tbErsterTel.Text = rEbb("dwv1").ToString()

                Else
                    ' Person lookup: the directory Id is padded with '000' and cut to its right 7
                    ' characters to match the PNR. For example, Id "1234" becomes "0001234".
                    strSQL = "select ident,erw.HauptNrBez as hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  " &
                         " right('000' + erw.Id,7) = T_FMS_Person.PNR where t_fms_person.pnr='" & rEbb("pnr1").ToString().Replace("'", "''") & "'"
                    Dim rPerson As DataTable = m_datasource.RunQuery(strSQL)
                    If rPerson.Rows.Count > 0 Then
                        Dim rVerant As DataRow = rPerson.Rows(0)
                        tbErsteVerantwortlicher.Text = rVerant("ident").ToString().Trim()
                        tbErsteVerantwortlicher.Tag = rEbb("pnr1")

                        ' The phone becomes "main number / extension" only when a main number
                        ' exists; otherwise the field stays empty.
                        If rVerant("hauptnummer").ToString() <> String.Empty Then
                            tbErsterTel.Text = rVerant("hauptnummer") & " / " & rVerant("klappe")
                        End If
                    Else
                        tbErsteVerantwortlicher.Text = ""
                        tbErsteVerantwortlicher.Tag = ""
                        tbErsterTel.Text = ""


                    End If
                    ' The email comes from the person's department when that department has a
                    ' non-empty email; otherwise the record's email is used.
                    Dim strAbteilungemail As String = "select email from  T_telvz_vwDienststellen where abtid in " &
                        " (select AbteilungsID from T_telvz_vwMitarbeiterErw where  right('000' + Id,7) ='" & rEbb("pnr1").ToString().Replace("'", "''") & "' )"
                    Dim dtAbteilung As DataTable = m_datasource.RunQuery(strAbteilungemail)
                    If dtAbteilung.Rows.Count > 0 Then


                        If dtAbteilung.Rows(0)("email").ToString() = String.Empty Then
                            tbEmail.Text = rEbb("email").ToString()
                        Else
                            tbEmail.Text = dtAbteilung.Rows(0)("email").ToString()
                        End If
                    Else
                        tbEmail.Text = rEbb("email").ToString()
                    End If

                End If
                ' A stored dwv1 always overrides the phone found in the directory.
                If rEbb("dwv1").ToString() <> String.Empty Then
                    tbErsterTel.Text = rEbb("dwv1")
                End If

                ' Same lookup as for pnr1, but without the department email.
                If IsDBNull(rEbb("pnr2")) OrElse rEbb("pnr2") = String.Empty Then
                    tbZweiterVerantwortlicher.Text = rEbb("verantwortlich2").ToString()
                    tbZweiterTel.Text = rEbb("dwv2").ToString()

                Else
                    strSQL = "select ident,erw.HauptNrBez as  hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  " &
                                            " right('000' + erw.Id,7) = T_FMS_Person.PNR where t_fms_person.pnr='" & rEbb("pnr2").ToString().Replace("'", "''") & "'"
                    Dim rPerson2 As DataTable = m_datasource.RunQuery(strSQL)
                    If rPerson2.Rows.Count > 0 Then
                        Dim rVerant2 As DataRow = rPerson2.Rows(0)
                        tbZweiterVerantwortlicher.Text = rVerant2("ident").ToString().Trim()
                        tbZweiterVerantwortlicher.Tag = rEbb("pnr2")

                        If rVerant2("hauptnummer").ToString() <> String.Empty Then
                            tbZweiterTel.Text = rVerant2("hauptnummer") & " / " & rVerant2("klappe")
                        End If
                    Else
                        tbZweiterVerantwortlicher.Text = ""
                        tbZweiterVerantwortlicher.Tag = ""
                    End If
                End If

                ' A stored dwv2 always overrides the directory phone for the second person.
                If rEbb("dwv2").ToString() <> String.Empty Then
                    tbZweiterTel.Text = rEbb("dwv2")
                End If

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Laden der Daten/Struktur", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are bound by data property name, because AutoGenerateColumns is off. The autoid
    ''' column is added last, after the delete column, and the delete handler reads it.
    ''' </summary>
    Private Sub LoadDgStrukturBez()
        Try
            dgBezugsgroessen.AutoGenerateColumns = False

            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colBenennung", "Benennung", "Benennung", 10, 250, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft) 'Benennung
            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colABK", "ABK.", "abk", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft) 'Abk.

            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colBehNetto", "beh. Fläche (m2)", "flaechenetto", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight) 'beh. Nettofläche

            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colBehbrutto", "BGF beheizt", "flaecheBrutto", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight) 'beh. Brutto(BGF)
            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colLichteHoehe", "durchschn. Raumhöhe", "lichteRaumhoehe", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight) 'Lichte Raumhöhe
            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colLichteBruttoFlaeche", "mittlere Geschoßhöhe", "lichteBruttoFlaeche", 10, 110, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight) 'Lichte Bruttofläche

            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colBehVol", "beh. Bruttovolumen", "behBruttoVol", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleRight) 'beh. Bruttovolumen

            ' Sorting is off, so the SUMME row appended by LoadDatenBezug stays at the bottom.
            dgBezugsgroessen.Columns("colBenennung").SortMode = DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colABK").SortMode = DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehNetto").SortMode = DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehbrutto").SortMode = DataGridViewColumnSortMode.NotSortable

            dgBezugsgroessen.Columns("colLichteHoehe").SortMode = DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colLichteBruttoFlaeche").SortMode = DataGridViewColumnSortMode.NotSortable
            dgBezugsgroessen.Columns("colBehVol").SortMode = DataGridViewColumnSortMode.NotSortable

            dgAddDeleteColumn(dgBezugsgroessen)

            AddTextboxColumnToDG(Me.dgBezugsgroessen, "colAutoid", "autoid", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft) 'autoid
        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FBezug), "Fehler beim Laden der Struktur.", ex)
        End Try
    End Sub


    Private Sub LoadDatenBezug(EBBID As String)
        Try
            ' Rows are loaded for the year in tbJahr. The first row's cruid names the user shown
            ' as last editor, with a fallback text when that user no longer exists.
            Dim dt As DataTable = Dblayer.GetBezugsgroessenByJahrEbbID(m_datasource, tbJahr.Value.ToString(), EBBID)

            If dt.Rows.Count > 0 Then
                tbGeaendertVonBezug.Text = Dblayer.GetUserNameByUserID(m_datasource, dt.Rows(0).Item("cruid"), "Person in RKV-View nicht mehr vorhanden")
            End If

            'Summenzeile
            Dim nettsumme As Double = 0
            Dim bruttosumme As Double = 0
            Dim volsumme As Double = 0
            Dim abgeschlossenAll As Boolean = True
            For Each r As DataRow In dt.Rows
                ' IsNumeric skips null and non-numeric cells, so they add nothing to the sums.
                If IsNumeric(r.Item("flaechebrutto")) Then
                    bruttosumme = bruttosumme + r.Item("flaechebrutto")
                End If
                If IsNumeric(r.Item("flaechenetto")) Then
                    nettsumme = nettsumme + r.Item("flaechenetto")
                End If
                If IsNumeric(r.Item("behBruttoVol")) Then
                    volsumme = volsumme + r.Item("behBruttoVol")
                End If

                ' A null acknowledgement counts as not acknowledged. The panel turns green only
                ' when there is at least one row and every row is acknowledged.
                If IsDBNull(r.Item("abgeschlossen")) OrElse r.Item("abgeschlossen") = False Then
                    abgeschlossenAll = False
                End If
            Next
            If abgeschlossenAll = False Or dt.Rows.Count = 0 Then
                PanelAbgeschlossenB.BackColor = Color.Red
            Else
                PanelAbgeschlossenB.BackColor = Color.Green
            End If
            ' The SUMME row goes into the same DataTable, so from here on dt always has at least
            ' one row.
            Dim newrow As DataRow = dt.NewRow
            newrow.Item("benennung") = "SUMME:"
            newrow.Item("flaecheNetto") = nettsumme
            newrow.Item("flaechebrutto") = bruttosumme
            newrow.Item("behbruttovol") = volsumme
            ' The mean storey height is total volume divided by total gross area, and room height
            ' is taken as 90% of that. For a volume of 3000 and an area of 1000, this gives 3.0
            ' and 2.7; without gross area both are 0.
            newrow.Item("lichteBruttoFlaeche") = If(bruttosumme = 0, 0, volsumme / bruttosumme)
            newrow.Item("lichteRaumhoehe") = newrow.Item("lichteBruttoFlaeche") * 0.9
            dt.Rows.Add(newrow)
            dgBezugsgroessen.DataSource = dt

            ' Only the first row's flag decides whether the buttons are enabled. With no data
            ' rows, row 0 is the SUMME row with a null flag, so the buttons are enabled.
            If dt.Rows.Count > 0 AndAlso IsDBNull(dt.Rows(0).Item("abgeschlossen")) = False AndAlso dt.Rows(0).Item("abgeschlossen") = True Then

                cmdAdd.Enabled = False
                cmdCopy.Enabled = False
                cmdBezugQuittieren.Enabled = False
            Else
                cmdAdd.Enabled = True
                cmdCopy.Enabled = True
                cmdBezugQuittieren.Enabled = True
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.LogError(GetType(FBezug), "Fehler beim Laden der Daten.", ex)
        End Try
    End Sub


    Private Sub dgBezugsgroessen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBezugsgroessen.CellContentClick
        Try
            ' Ignore clicks that are not in the required rows.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then

                Dim row As DataGridViewRow = dgBezugsgroessen.Rows(e.RowIndex)

                ' Acknowledged reference sizes, and users without write right, offer no delete
                ' (the icon is blank then, see CellFormatting).
                If dgBezugsgroessen.Columns(e.ColumnIndex).Name = "colDelete" AndAlso cmdBezugQuittieren.Enabled Then
                    If MsgBox("Wollen Sie die Bezugsgröße wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        ' The row is deleted by the autoid in the hidden column. The reload then
                        ' rebuilds the sums and the button states.
                        Dim strSQL As String = "delete from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where autoid=" & row.Cells("colAutoid").Value

                        m_datasource.ExcecuteNonQuery(strSQL)
                        LoadDatenBezug(m_EbbID)
                    End If
                End If
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Löschen der Bezugsgröße " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmsmnuAddZaehler_Click(sender As Object, e As EventArgs) Handles cmsmnuAddZaehler.Click
        ' Shown modally, so the meter list is reloaded only after the dialog closes.
        Dim form As New MeterNumberForm(m_datasource, m_EbbID) With {
          .StartPosition = FormStartPosition.CenterParent
        }
        form.ShowDialog()

        LoadDatenZaehler(m_EbbID)
    End Sub
#End Region
End Class
