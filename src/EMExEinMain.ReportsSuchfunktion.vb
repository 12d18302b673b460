' Opens and manages report windows, rewrites one report's data before display, fills derived
' columns in the dgReportEKZ grid, and runs the search box above the list. cmdReport_Click
' registers each report window in m_ReportWindows under its ID and attaches the handlers below.
' Those handlers tile, minimize or restore every registered window, and ReportFormClosing removes
' a window from the registry again. FormatGrid computes percentages, cost ratios and key figures
' cell by cell, reading neighbouring rows and running database queries through m_datasource. The
' filter box uses m_lastKeytime so that OnTimer runs FillList only after a short pause in typing.
Imports System.Data.OleDb
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.Components
Imports TORTERIO.XMLStructure.Components.PlugIns
Imports TORTERIO.PlugInLib.Helpers.Report
Imports System.Security.Principal
Imports TORTERIO.BLL.DRARALIO

Partial Public Class EMExEinMain
    Inherits AbstractPlugInUC

#Region "private vars"

#End Region

#Region "Reports"

    ''' <summary>
    ''' Builds a report window for the ENERGIEEXTERN report set on the shared connection, limits it
    ''' to the Standort filter scope, fills its SQL parameters from tbJahr and shows it centred. Any
    ''' exception is shown through LogHandler and no window is registered.
    ''' </summary>
    Private Sub cmdReport_Click(sender As Object, e As EventArgs)
        Try
            ' A single ordering entry is handed to FReports as the order-by list.
            Dim orderByList As String() = {"000000-000-000"}
            Dim primaryKey As String = ""
            Dim whereClause As String = ""
            Dim reportPath As String = PlugInManager.ReportsPath
            Dim identList As String = "" 'Wird in SQL reingefügt!
            Dim reportWindow As New FReports(reportPath, "ENERGIEEXTERN", orderByList, Me.m_datasource.Connection, primaryKey, DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.AllOptions, EnumReportAusgabe.PDFExcel)
            reportWindow.Filter = FReports.FilterScope.Standort
            AddHandler reportWindow.FormClosing, AddressOf ReportFormClosing
            AddHandler reportWindow.ArrangeReportWindows, AddressOf ArrangeReportWindows
            AddHandler reportWindow.MinimizeReportWindows, AddressOf MinimizeWindows
            AddHandler reportWindow.RestoreReportWindows, AddressOf RestoreWindows
            AddHandler reportWindow.UpdateReportDataSetEvent, AddressOf UpdateReportDataset
            ' @ids always receives the empty identList, so the report SQL gets an empty string for
            ' it.
            reportWindow.SQLParameters.Add("@ids", identList)
            ' The previous year is derived from the year box: if tbJahr holds N, @jahrVorher is N
            ' - 1 and @jahr is N.
            reportWindow.SQLParameters.Add("@jahrVorher", tbJahr.Value - 1)
            reportWindow.SQLParameters.Add("@jahr", tbJahr.Value)
            ' Registering under the window's ID lets the arrange, minimize and restore handlers
            ' reach this window, and lets ReportFormClosing find it again by the same key.
            Me.m_ReportWindows.Add(reportWindow.ID, reportWindow)
            reportWindow.StartPosition = FormStartPosition.CenterScreen
            reportWindow.Show()
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Öffnen der Berichte " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the report named "Offene Melderdaten" is changed; for any other name e.UpdatedData is
    ''' left as it is. Because Copy duplicates the table, the rows of e.Data stay untouched.
    ''' Exceptions are swallowed, so e.UpdatedData may hold a partly updated table.
    ''' </summary>
    Private Sub UpdateReportDataset(sender As Object, e As UpdateReportDataSetEventArgs)
        Try
            'Für Offene Melderdaten
            If e.ReportName = "Offene Melderdaten" Then
                e.UpdatedData = e.Data.Copy 'Alles XE1 kommt so
                For Each row As DataRow In e.UpdatedData.Rows
                    ' When dwv1 is empty, the person in pnr1 is looked up and their main number
                    ' and extension are appended to kontakt1. For example, contact "X" with number
                    ' H and extension K becomes "X (H / K)".
                    If row.Item("dwv1") = String.Empty Then
                        'Hauptnummer holen
                        Dim Sql = "select ident,erw.HauptNrBez as hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & row.Item("pnr1").ToString.Replace("'", "''") & "'"
                        Dim winfoDT As DataTable = Me.m_datasource.RunQuery(Sql)
                        If winfoDT.Rows.Count > 0 Then
                            ' Only the first matching person row is used; if no row matches, the
                            ' contact stays unchanged.
                            Dim winfoRow As DataRow = winfoDT.Rows(0)
                            If Not winfoRow.Item("hauptnummer").ToString = String.Empty Then
                                'Nummer ins Feld eintragen
                                row.Item("kontakt1") = row.Item("kontakt1") & " (" & winfoRow.Item("hauptnummer") & " / " & winfoRow.Item("klappe") & ")"
                            End If
                        End If
                    End If
                    ' Second contact slot, handled the same way: dwv2 decides whether pnr2 is
                    ' looked up and appended to kontakt2.
                    If row.Item("dwv2") = String.Empty Then
                        'Hauptnummer holen
                        Dim Sql = "select ident,erw.HauptNrBez as hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & row.Item("pnr2").ToString.Replace("'", "''") & "'"
                        Dim winfoDT As DataTable = Me.m_datasource.RunQuery(Sql)
                        If winfoDT.Rows.Count > 0 Then
                            Dim winfoRow As DataRow = winfoDT.Rows(0)
                            If Not winfoRow.Item("hauptnummer").ToString = String.Empty Then
                                'Nummer ins Feld eintragen
                                row.Item("kontakt2") = row.Item("kontakt2") & " (" & winfoRow.Item("hauptnummer") & " / " & winfoRow.Item("klappe") & ")"
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Reagiert wenn der User ein ReportWindow schliesst
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReportFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Try
            Dim form As FReports = DirectCast(sender, FReports)
            Dim id As Guid = form.ID
            ' Windows whose Tag is "IGNORE" stay in the registry when they close. All other
            ' windows are removed, so later tiling no longer counts them.
            If Me.m_ReportWindows.ContainsKey(id) = True AndAlso form.Tag <> "IGNORE" Then
                Me.m_ReportWindows.Remove(id)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Beim Oeffnen eines ReportWindows -> schauen ob es bereits 
    ''' offene Reportfenster gibt und diese so anpassen, dass
    ''' sie auch noch Platz im Screen haben.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>als Argument wird die Liste der offenen report 
    '''  fenster gesendet, damit es auch welche gibt ! </remarks>
    Private Sub ArrangeReportWindows(ByVal sender As Object, ByVal e As EventArgs)
        ' Tiles every registered window side by side at full working-area height. Each window gets
        ' the working-area width divided by the window count, rounded to Integer. For example,
        ' 1920 pixels and 3 windows give 640 each, at x = 0, 640 and 1280 with y = 0.
        Dim srceen As Screen = Screen.FromHandle(DirectCast(sender, FReports).Handle)
        Dim windowWidth As Integer = srceen.WorkingArea.Width / m_ReportWindows.Count
        Dim windowCount As Integer = 0
        For Each window As Form In m_ReportWindows.Values
            ' The window state is reset to Normal first, so that a minimized or maximized window
            ' accepts the new location and size.
            window.WindowState = FormWindowState.Normal
            window.Location = New Point(windowWidth * windowCount, 0)
            window.Size = New Size(windowWidth, srceen.WorkingArea.Height)
            windowCount += 1
        Next
    End Sub

    ''' <summary>
    ''' Minimizes every registered window, not only the sender.
    ''' </summary>
    Private Sub MinimizeWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each window As Form In m_ReportWindows.Values
            window.WindowState = FormWindowState.Minimized
        Next
    End Sub

    ''' <summary>
    ''' Returns every registered window to the Normal state.
    ''' </summary>
    Private Sub RestoreWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each window As Form In m_ReportWindows.Values
            window.WindowState = FormWindowState.Normal
        Next
    End Sub

#End Region

#Region "Formatierung"
    ''' <summary>
    ''' Visits every cell of dgReportEKZ and, for rows whose colEnArt is not DBNull, writes a
    ''' derived value when the cell belongs to one of the named columns. Several computations read
    ''' the previous row (r - 1), so rows are assumed to be ordered with comparable entries next to
    ''' each other. Any exception stops the pass and is reported through LogHandler.
    ''' </summary>
    Private Sub FormatGrid()
        Try
            Dim dt As DataTable
            dt = dgReportEKZ.DataSource
            For Each row As DataGridViewRow In dgReportEKZ.Rows
                For Each cel As DataGridViewCell In row.Cells
                    Dim r As Integer = row.Index
                    Dim c As Integer = cel.ColumnIndex
                    If r >= 0 AndAlso c >= 0 Then
                        If Not IsDBNull(dgReportEKZ.Rows(r).Cells("colEnArt").Value) Then
                            'Prozentzahlen schreiben
                            If dgReportEKZ.Columns(c).Name = "colAgmeh" AndAlso Not IsDBNull(dgReportEKZ.Rows(r).Cells("colSgmeh").Value) Then
                                Dim sgmeh As Double
                                Dim sgmehVor As Double
                                ' In row 0, or when the previous row has no colEnArt, the current
                                ' value counts as 0. That gives -100, so the cell is blanked.
                                If r = 0 Then
                                    sgmeh = 0
                                Else
                                    If IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colEnArt").Value) Then
                                        sgmeh = 0
                                    Else
                                        sgmeh = dgReportEKZ.Rows(r).Cells("colSgmeh").Value
                                    End If
                                End If
                                If r = 0 OrElse IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colSgmeh").Value) Then
                                    sgmehVor = 0
                                Else
                                    sgmehVor = dgReportEKZ.Rows(r - 1).Cells("colSgmeh").Value
                                End If
                                ' Percentage change against the previous row: (current / previous
                                ' * 100) - 100. For example, 110 after 100 gives "10.00". If the
                                ' previous value is 0 or missing, colAgmeh keeps whatever it held.
                                If Not IsDBNull(sgmehVor) AndAlso sgmehVor > 0 Then
                                    Dim agmeh As Double
                                    agmeh = (sgmeh / sgmehVor * 100) - 100
                                    If agmeh = -100 Then
                                        dgReportEKZ.Rows(r).Cells("colAgmeh").Value = ""
                                    Else
                                        dgReportEKZ.Rows(r).Cells("colAgmeh").Value = agmeh.ToString("N2")
                                    End If
                                End If
                            End If
                            'Prozentzahlen schreiben
                            If dgReportEKZ.Columns(c).Name = "colAgmeh2" AndAlso r > 0 Then
                                Dim sgmko As Double
                                Dim sgmkoVor As Double
                                If IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colEnArt").Value) Then
                                    sgmko = 0
                                Else
                                    sgmko = dgReportEKZ.Rows(r).Cells("colsgmko").Value
                                End If
                                If Not IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colsgmko").Value) Then
                                    sgmkoVor = dgReportEKZ.Rows(r - 1).Cells("colsgmko").Value
                                    If Not IsDBNull(sgmkoVor) AndAlso sgmkoVor > 0 Then
                                        Dim agmeh2 As Double
                                        agmeh2 = (sgmko / sgmkoVor * 100) - 100
                                        If agmeh2 = -100 Then
                                            dgReportEKZ.Rows(r).Cells("colAgmeh2").Value = ""
                                        Else
                                            dgReportEKZ.Rows(r).Cells("colAgmeh2").Value = agmeh2.ToString("N2")
                                        End If
                                    End If
                                End If
                            End If
                            'Kosten rechnen (für Wärme und Elektro... bei Wasser hat es keine Energiemenge)
                            If dgReportEKZ.Columns(c).Name = "colKosten" AndAlso Not IsDBNull(dgReportEKZ.Rows(r).Cells("colSgmeh").Value) AndAlso dgReportEKZ.Rows(r).Cells("colSgmeh").Value > 0 Then
                                Dim kosten As Double = dgReportEKZ.Rows(r).Cells("colSgmko").Value / dgReportEKZ.Rows(r).Cells("colSgmeh").Value
                                dgReportEKZ.Rows(r).Cells("colKosten").Value = kosten.ToString("N6")
                            End If
                            ' Reading the cell into a Double and writing it back stores the value
                            ' as a Double in the grid.
                            If dgReportEKZ.Columns(c).Name = "colsgmko" Then
                                Dim sgmko As Double
                                sgmko = dgReportEKZ.Rows(r).Cells("colsgmko").Value
                                dgReportEKZ.Rows(r).Cells("colsgmko").Value = sgmko
                            End If
                            'Prozentzahlen schreiben für den PERIODENVERGLEICH
                            If dgReportEKZ.Columns(c).Name = "colAgmeh3" AndAlso r > 0 AndAlso Not IsDBNull(dgReportEKZ.Rows(r).Cells("colSgmeh").Value) AndAlso dgReportEKZ.Rows(r).Cells("colSgmeh").Value > 0 AndAlso Not IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colSgmko").Value) AndAlso Not IsDBNull(dgReportEKZ.Rows(r - 1).Cells("colSgmeh").Value) AndAlso dgReportEKZ.Rows(r - 1).Cells("colSgmeh").Value > 0 Then
                                Dim sgmko As Double = dgReportEKZ.Rows(r).Cells("colSgmko").Value / dgReportEKZ.Rows(r).Cells("colSgmeh").Value
                                Dim sgmkoVor As Double = dgReportEKZ.Rows(r - 1).Cells("colSgmko").Value / dgReportEKZ.Rows(r - 1).Cells("colSgmeh").Value
                                Dim sgmkoVor2 As Double
                                ' If colEnArt differs from the previous row, the numerator is set
                                ' to 0. The result is then -100, so the cell is blanked instead of
                                ' comparing different kinds.
                                If dgReportEKZ.Rows(r).Cells("colEnArt").Value <> dgReportEKZ.Rows(r - 1).Cells("colEnArt").Value Then
                                    sgmkoVor2 = 0
                                Else
                                    sgmkoVor2 = sgmko
                                End If
                                If Not IsDBNull(sgmkoVor) Then
                                    Dim agmeh3 As Double
                                    agmeh3 = (sgmkoVor2 / sgmkoVor * 100) - 100
                                    If agmeh3 = -100 Then
                                        dgReportEKZ.Rows(r).Cells("colAgmeh3").Value = ""
                                    Else
                                        dgReportEKZ.Rows(r).Cells("colAgmeh3").Value = agmeh3.ToString("N2")
                                    End If
                                End If
                            End If
                            ' For the row's year, loads the m2 reference quantities for m_EbbID
                            ' together with the HGT values of the linked address, ordered by year
                            ' and datumvon. The dt variable is reused for this result.
                            If dgReportEKZ.Columns(c).Name = "colHGT" Then
                                Dim sql As String
                                sql = "SELECT T_EM_EBB.EBB_ID, T_EM_BEZGR.BEZGR, T_EM_BEZGR.BEZGRNAME, T_EM_ZUW_BEZGR_EBB.menge, T_EM_ZUW_BEZGR_EBB.datumvon, T_EM_HGT.ADRHG, T_EM_HGT.ORT, T_EM_HGT.HGT, T_EM_HGT.HTZ, T_EM_HGT.JAHR "
                                sql = sql & " FROM (T_EM_BEZGR INNER JOIN (T_EM_EBB INNER JOIN T_EM_ZUW_BEZGR_EBB ON T_EM_EBB.EBB_ID = T_EM_ZUW_BEZGR_EBB.ebb_id) ON T_EM_BEZGR.BEZGR_ID = T_EM_ZUW_BEZGR_EBB.bezgr_id) INNER JOIN T_EM_HGT ON T_EM_EBB.ADRHG = T_EM_HGT.ADRHG "
                                sql = sql & " WHERE (((T_EM_EBB.EBB_ID)=" & m_EbbID & " ) AND ((T_EM_BEZGR.BEZGR)='m2')" & " AND ((T_EM_HGT.JAHR)=" & dgReportEKZ.Rows(r).Cells("colJahr").Value & ")) ORDER BY T_EM_HGT.JAHR, T_EM_ZUW_BEZGR_EBB.datumvon "
                                dt = Me.m_datasource.RunQuery(sql)
                                If dt.Rows.Count > 0 Then
                                    Dim datarow As DataRow = dt.Rows(0)
                                    ' colHGT takes the HGT of the first result row.
                                    dgReportEKZ.Rows(r).Cells("colHGT").Value = datarow.Item("hgt")
                                    ' The loop overwrites colm2 on each match. The quantity left
                                    ' in the cell comes from the last row whose datumvon year is
                                    ' not later than colJahr.
                                    For Each dr As DataRow In dt.Rows
                                        If dr.Item("datumvon").ToString.Substring(0, 4) <= dgReportEKZ.Rows(r).Cells("colJahr").Value Then
                                            dgReportEKZ.Rows(r).Cells("colm2").Value = dr.Item("menge")
                                        End If
                                    Next
                                    Dim kzk As Double = 0
                                    Dim kz As Double = 0
                                    ' Key figures are computed only for E, W and Gesamt rows with
                                    ' a positive m2 area and a positive HGT. Otherwise both stay 0
                                    ' and show as "0.00".
                                    If (dgReportEKZ.Rows(r).Cells("colEnArt").Value = "E" Or dgReportEKZ.Rows(r).Cells("colEnArt").Value = "W" Or dgReportEKZ.Rows(r).Cells("colEnArt").Value = "Gesamt") AndAlso
                                    dgReportEKZ.Rows(r).Cells("colm2").Value > 0 AndAlso
                                    Not IsDBNull(datarow.Item("hgt")) AndAlso
                                    datarow.Item("hgt") > 0 Then
                                        ' kz = colSgmeh / colm2 and kzk = kz / HGT * 1000. For
                                        ' example, 50000 / 1000 gives kz 50.00, and 50 / 3500 *
                                        ' 1000 gives kzk 14.29. The else branch divides by the
                                        ' colhgt cell instead, which was just filled from the same
                                        ' query row.
                                        If dgReportEKZ.Rows(r).Cells("colAnzahlZ").Value > 0 Then
                                            'kzk=((colSgmeh/colm2)/column(hgt))*1000   'Kennzahl korrigiert
                                            'kz=colSgmeh/colm2       'Kennzahl bzogen auf m2
                                            kzk = ((dgReportEKZ.Rows(r).Cells("colSgmeh").Value / dgReportEKZ.Rows(r).Cells("colm2").Value) / datarow.Item("hgt")) * 1000
                                            kz = (dgReportEKZ.Rows(r).Cells("colSgmeh").Value / dgReportEKZ.Rows(r).Cells("colm2").Value)
                                        Else
                                            kzk = ((dgReportEKZ.Rows(r).Cells("colSgmeh").Value / dgReportEKZ.Rows(r).Cells("colm2").Value) / dgReportEKZ.Rows(r).Cells("colhgt").Value) * 1000
                                            kz = (dgReportEKZ.Rows(r).Cells("colSgmeh").Value / dgReportEKZ.Rows(r).Cells("colm2").Value)
                                        End If
                                    End If
                                    dgReportEKZ.Rows(r).Cells("colKZK").Value = kzk.ToString("N2")
                                    dgReportEKZ.Rows(r).Cells("colKZ").Value = kz.ToString("N2")
                                Else
                                    ' Without query rows only colKZK is blanked; colKZ keeps its
                                    ' previous content.
                                    dgReportEKZ.Rows(r).Cells("colKZK").Value = ""
                                End If
                            End If
                            ' When colAnzahlZ is positive, colStage is divided by it, for example
                            ' 30 / 3 gives 10. The result replaces the original value in the same
                            ' cell.
                            If dgReportEKZ.Columns(c).Name = "colSTage" Then
                                Dim stage As Double
                                If dgReportEKZ.Rows(r).Cells("colAnzahlZ").Value > 0 Then
                                    stage = dgReportEKZ.Rows(r).Cells("colStage").Value / dgReportEKZ.Rows(r).Cells("colAnzahlZ").Value
                                Else
                                    stage = dgReportEKZ.Rows(r).Cells("colStage").Value
                                End If
                                dgReportEKZ.Rows(r).Cells("colSTage").Value = stage
                            End If

                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim EKZ-Report " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Suchfunktion im Filterfeld"
    ''' <summary>
    ''' Each key press resets the colour and stores the time, so OnTimer waits until typing has
    ''' paused.
    ''' </summary>
    Private Sub txtFilter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilter.KeyDown
        Me.txtFilter.ForeColor = Color.Black
        m_lastKeytime = Now() 'Zeitspeichern
    End Sub

    ''' <summary>
    ''' Runs FillList once at least 100 ms have passed since the last key press. Clearing
    ''' m_lastKeytime first makes sure the same pause does not trigger the search again on the next
    ''' tick.
    ''' </summary>
    Private Sub OnTimer(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_lastKeytime.HasValue Then
            If (Now - m_lastKeytime.Value).TotalMilliseconds >= 100 Then
                m_lastKeytime = Nothing
                If TextboxEintrag(txtFilter.Text, "Suchfeld") = True Then
                    FillList(txtFilter.Text)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the filter picture reloads the data through LoadDaten before the list is filtered.
    ''' The order matters: FillList then works on fresh data.
    ''' </summary>
    Private Sub picFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picFilter.Click
        If TextboxEintrag(txtFilter.Text, "Suchfeld") = True Then
            LoadDaten()
            FillList(txtFilter.Text)
        End If
    End Sub

    ''' <summary>
    ''' Filters on every text change except when the text is the placeholder from strFilterBox. This
    ''' keeps the placeholder from being searched for.
    ''' </summary>
    Private Sub txtFilter_TextChanged(sender As Object, e As System.EventArgs) Handles txtFilter.TextChanged
        If Not txtFilter.Text = My.Resources.strFilterBox Then
            Me.txtFilter.ForeColor = Color.Black
            FillList(txtFilter.Text)
        End If
    End Sub

    ''' <summary>
    ''' On entering the box, the placeholder text is removed. Clearing the text raises TextChanged,
    ''' which turns the text black and calls FillList with an empty string.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As System.EventArgs) Handles txtFilter.Enter
        If txtFilter.Text = My.Resources.strFilterBox Then
            Me.txtFilter.ForeColor = Color.Gray
            txtFilter.SelectionStart = 1
            txtFilter.SelectionLength = 0
            txtFilter.Text = ""
        Else
            ' When real text is present it is shown black; an empty box is shown gray.
            Me.txtFilter.ForeColor = IIf(txtFilter.Text.Length > 0, Color.Black, Color.Gray)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' On leaving, an empty box gets the placeholder back. The TextChanged handler skips the
    ''' placeholder, so this does not run a search.
    ''' </summary>
    Private Sub txtFilter_Leave(sender As Object, e As System.EventArgs) Handles txtFilter.Leave
        Me.txtFilter.ForeColor = Color.Gray
        Me.txtFilter.BackColor = Color.White
        If txtFilter.Text.Length = 0 Then
            txtFilter.Text = My.Resources.strFilterBox
        End If
    End Sub

#End Region
End Class
