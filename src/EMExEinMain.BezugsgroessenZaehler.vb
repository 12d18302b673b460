' Event handlers and loaders of a partial user control that maintain reference quantities per unit
' and year, list that unit's meters and build a consumption report. The year picker tbJahr and the
' fields m_EbbID, m_LiegID, m_datasource and m_UID are shared state, and almost every data call
' passes the selected year with the current unit id. Adding, copying and acknowledging go through
' Dblayer and, on success, reload the reference grid with LoadDatenBezug. The meter edit and
' document dialogs reload the meter grid with LoadDatenZaehler after they close. Changing the year
' reloads both grids and then calls LoadBerechtigung, while the CellFormatting handlers turn raw
' values into display text, images and colours.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure
Imports TORTERIO.PlugInLib
Imports TORTERIO.SecurityService
Imports TORTERIO.RKVView.CommonUIControls.Tools
Imports System.IO
Imports DOX.Framework.Core


Partial Public Class EMExEinMain : Inherits TORTERIO.PlugInLib.AbstractPlugInUC
    ''Membervariablen=============================================================


#Region "ProvidedName"

#End Region

#Region "Buttons"

#End Region

    ''Methoden=================================================================

    '========================================================================================================================================
    'Bezugsgrößen
    '========================================================================================================================================
#Region "Bezugsgrößen"

    ''' <summary>
    ''' Manuelles Anpassen der DataGrid-View. 
    ''' Die Grenze wird angepasst. Das Fontformat der Summenzeile wird geändert.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgBezugsgroessen_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgBezugsgroessen.CellFormatting
        ' Runs for every cell that is painted, so it stays light; the column name chosen here
        ' decides which formatting branch applies.
        Dim sColName As String = dgBezugsgroessen.Columns(e.ColumnIndex).Name

        ' The five measurement columns show two decimals, with any group separator the current
        ' culture uses, so 1234.5 appears as 1234.50. Non-numeric values such as empty cells pass
        ' through unchanged.
        If sColName = "colBehNetto" OrElse sColName = "colBehbrutto" OrElse sColName = "colLichteHoehe" OrElse sColName = "colLichteBruttoFlaeche" OrElse sColName = "colBehVol" Then
            If IsNumeric(e.Value) Then
                e.Value = FormatNumber(e.Value, 2)
            End If
        ElseIf sColName = "colDelete" Then

            ' Once the acknowledge button is disabled, the delete column shows a blank image
            ' instead of its icon, so acknowledged quantities no longer offer a delete action.
            If cmdBezugQuittieren.Enabled = False Then
                e.Value = My.Resources.blank_gif
            End If

        End If

        ' The label cell is read for every cell of the row, so the totals row is recognised
        ' whichever column is being formatted.
        Dim Benennung As Object = dgBezugsgroessen.Rows(e.RowIndex).Cells("colBenennung").Value

        ' The row labelled exactly "SUMME:" is the totals row. It gets a bold font only once,
        ' because the Nothing check stops a new Font being created on each repaint, and it never
        ' shows a delete icon.
        If Benennung = "SUMME:" Then
            If dgBezugsgroessen.Rows(e.RowIndex).DefaultCellStyle.Font Is Nothing Then dgBezugsgroessen.Rows(e.RowIndex).DefaultCellStyle.Font = New Drawing.Font("Arial", 9, FontStyle.Bold)

            If dgBezugsgroessen.Columns(e.ColumnIndex).Name = "colDelete" Then
                e.Value = My.Resources.blank_gif
            End If
        End If
    End Sub

    ''' <summary>
    ''' Neue Bezugsgröße zu einem EBB speichern
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            ' The gross volume is recomputed first, so tbBruttovol holds the current product
            ' before it is saved.
            BerechnenDerWerte()
            ' Name, gross, net, clear room height and storey height are required, while the
            ' abbreviation and gross volume may stay empty. The values go to InsertBezugsgroesse
            ' as raw text, together with the unit id, the user id and the selected year.
            If tbBenennung.Text <> String.Empty AndAlso tbBrutto.Text <> String.Empty AndAlso tbNetto.Text <> String.Empty AndAlso tbLichteRaumhoehe.Text <> String.Empty AndAlso tbGeschosshoehe.Text <> String.Empty Then
                If Dblayer.InsertBezugsgroesse(m_datasource, m_EbbID, tbBenennung.Text, tbAbk.Text, tbNetto.Text, tbBrutto.Text, tbLichteRaumhoehe.Text,
                                               tbGeschosshoehe.Text, tbBruttovol.Text, m_UID, tbJahr.Value.ToString) Then
                    'z.B. in Grid neu laden
                    LoadDatenBezug(m_EbbID)
                    'Eingabefelder leeren
                    tbBenennung.Text = ""
                    ' The fields are cleared only after a successful insert, so a failed insert
                    ' keeps the input for correction. The year picker is not reset, so several
                    ' entries for the same year can be added in a row.
                    tbAbk.Text = ""
                    tbBrutto.Text = ""
                    tbBruttovol.Text = ""
                    tbGeschosshoehe.Text = ""
                    tbLichteRaumhoehe.Text = ""
                    tbNetto.Text = ""

                    MsgBox("Hinzufügen erfolgreich", MsgBoxStyle.Information)
                End If
            Else
                MsgBox("Felder müssen ausgefüllt werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Exceptions are only logged, so the user sees no message when the insert throws.
            LogHandler.LogError(GetType(FBezug), "Fehler beim Hinzufügen eines Datensatzes", ex)
        End Try
    End Sub


    Private Sub tbJahr_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbJahr.ValueChanged
        ' m_EbbID stays Nothing until a unit is selected, and year changes then do nothing.
        ' Afterwards the reference grid, the meter grid and the permissions are reloaded for the
        ' new year, in that order.
        If Not m_EbbID Is Nothing Then
            LoadDatenBezug(m_EbbID)
            LoadDatenZaehler(m_EbbID)
            LoadBerechtigung()
        End If

    End Sub

    ''' <summary>
    ''' Bezugsgroessen im Energiemanagement quittieren 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdBezugQuittieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBezugQuittieren.Click
        Try
            ' Acknowledges the selected year for the current unit.
            If Dblayer.SetBezugsgroessenQuittieren(m_datasource, tbJahr.Value.ToString, m_EbbID, 1) Then
                MsgBox("Quittieren erfolgreich.", MsgBoxStyle.Information)
                ' The buttons are disabled before the reload, so during the reload the
                ' CellFormatting handler already sees cmdBezugQuittieren disabled and blanks every
                ' delete icon.
                cmdAdd.Enabled = False
                cmdCopy.Enabled = False
                cmdBezugQuittieren.Enabled = False
                Call LoadDatenBezug(m_EbbID)
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Bezug quittieren", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Bezugsgroessen kopieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Try
            ' The copy runs only after a Yes answer; No ends the handler silently.
            If MsgBox("Wollen Sie die Bezugsgrößen vom Vorjahr übernehmen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' The source year is always the selected year minus one. A failed copy does not
                ' reload the grid.
                If Dblayer.CopyBezugsgroessen(m_datasource, m_EbbID, CStr(tbJahr.Value - 1), CStr(tbJahr.Value), m_UID) Then
                    MsgBox("Kopieren der Daten erfolgreich", MsgBoxStyle.Information)
                    LoadDatenBezug(m_EbbID)
                End If
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Kopieren der Bezugsgrößen", ex)
        End Try
    End Sub

    Private Sub cmdCalc_Click(sender As Object, e As EventArgs) Handles cmdCalc.Click
        ' Lets the user preview the gross volume without saving anything.
        BerechnenDerWerte()
    End Sub

    ''' <summary>
    ''' Berechnen des Bruttovolumens
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BerechnenDerWerte()
        ' Gross volume is gross area times storey height, rounded to two decimals; for example,
        ' 120 and 3.5 give 420.00. If either input is not numeric, the previous volume text is
        ' left unchanged.
        If IsNumeric(tbBrutto.Text) AndAlso IsNumeric(tbGeschosshoehe.Text) Then
            tbBruttovol.Text = FormatNumber(CDbl(tbBrutto.Text) * CDbl(tbGeschosshoehe.Text), 2)
        End If
    End Sub

    Private Sub tbLichteRaumhoehe_TextChanged(sender As Object, e As EventArgs) Handles tbLichteRaumhoehe.TextChanged

    End Sub

    Private Sub tbGeschosshoehe_TextChanged(sender As Object, e As EventArgs) Handles tbGeschosshoehe.TextChanged

    End Sub
#End Region
    '========================================================================================================================================
    'Zaehler
    '========================================================================================================================================
#Region "Zähler"
    Private Sub LoadStrukturZaehler()
        Try
            ' These column names are the keys the click and formatting handlers look up, so
            ' renaming one here means changing those handlers too: colGruppeID, colZaehlerID,
            ' colZaehlernr, colAbgeschlossen, colAktiv, colabg and colDokument.
            AddTextboxColumnToDG(dgZaehler, "colGruppe", "Zählergruppe", "tarifgruppe", 100, 180, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgZaehler, "colAktiv", "", "aktiv", 100, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgZaehler, "colZaehlernr", "ZählerNr. / Zählername", "zaehler_nrna", 100, 280, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgZaehler, "colEnergietraeger", "Energieträger", "Energietraegername", 100, 160, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            AddTextboxColumnToDG(dgZaehler, "colZaehlerStatus", "Alt/Neu", "Status", 100, 70, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            'Hidden
            AddTextboxColumnToDG(dgZaehler, "colGruppeID", "", "tgru_id", 100, 60, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            '' hier eine Spalte mit Bildern, die eine Ampelanzeige ermöglicht
            FMCommon.AddImageColumnToDG(dgZaehler, "colabg", My.Resources.red, 25, Nothing)

            'Hidden
            AddTextboxColumnToDG(dgZaehler, "colZaehlerID", "Zähler_id", "zaehler_id", 100, 180, DataGridViewAutoSizeColumnsMode.Fill, True, False, "", DataGridViewContentAlignment.MiddleLeft)

            dgAddEditColumn(dgZaehler)

            dgAddLinkColumn(dgZaehler, "colDokument", "", "dokument", 160, DataGridViewAutoSizeColumnsMode.None, True, True)

            ' colAbgeschlossen stays hidden but is read by the click handler to decide whether
            ' document links may still be added or removed. The colabg image column above starts
            ' red, and dgZaehler_CellFormatting sets it to red or green from the same flag.
            AddTextboxColumnToDG(dgZaehler, "colAbgeschlossen", "", "abgeschlossen", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)


            ' The two navigation columns take their names from m_colGoToDox and m_colGoToPlan, and
            ' the click handler matches both in a single Case.
            FMCommon.AddImageColumnToDG(dgZaehler, m_colGoToDox, My.Resources.Dox, 25, "zur Anlage")
            FMCommon.AddImageColumnToDG(dgZaehler, m_colGoToPlan, My.Resources.flaeche_ico.ToBitmap(), 25, "zum Plan")

        Catch ex As Exception
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Laden der Struktur/Zähler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Daten in Verbrauchsgrößen laden und in DGV eintragen
    ''' </summary>
    ''' <param name="EBBID"></param>
    ''' <remarks></remarks>
    Private Sub LoadDatenZaehler(ByVal EBBID As String)
        Try
            Dim DT As DataTable
            'Daten laden
            DT = Dblayer.GetZaehlerByEBBID(m_datasource, EBBID, m_LiegID, CStr(tbJahr.Value))

            'Daten in das Grid schmeissen und in den Abgeschlossen Panel die Farbe bestimmen ( gelb oder Rot )
            dgZaehler.Fill(DT)

            ' Starts as True and becomes False at the first row whose abgeschlossen value is
            ' DBNull or False, so a missing value counts as not closed.
            Dim alleAbgeschlossen As Boolean = True

            For Each item As DataRow In DT.Rows
                'Prüfen, ob alle Elemente abgeschlossen
                If IsDBNull(item("abgeschlossen")) OrElse item("abgeschlossen") = False Then
                    alleAbgeschlossen = False
                End If
            Next

            ' An empty result is also red, so green means at least one meter exists and every
            ' meter is closed. For example, rows with True, True and DBNull give red.
            If (Not alleAbgeschlossen) Or (DT.Rows.Count = 0) Then
                panelAbgeschlossenZ.BackColor = Drawing.Color.Red
            Else
                panelAbgeschlossenZ.BackColor = Drawing.Color.Green
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Laden der Daten/Struktur", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Selektieren eines Zählers -> Anzeige der Rohdaten
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgZaehler_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgZaehler.CellContentClick
        Try
            ' The bound DataRowView is needed because PIDX_UID has no grid column of its own.
            Dim dataRowView As DataRowView = CType(dgZaehler.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView)

            'Daten zum selektieren eines Items ermitteln
            Dim enterg As Integer = CInt(dgZaehler.Rows(e.RowIndex).Cells("colGruppeID").Value)
            ' The group id, meter id and meter number are read before the column check, because
            ' the edit and document branches both use them.
            Dim zaeh_id As String = CStr(dgZaehler.Rows(e.RowIndex).Cells("colZaehlerID").Value)
            Dim zaehlernr As String = dgZaehler.Rows(e.RowIndex).Cells("colZaehlernr").Value.ToString
            Dim abgeschlossen As Boolean

            ' A DBNull closed flag is treated as open.
            If Not IsDBNull(dgZaehler.Rows(e.RowIndex).Cells("colAbgeschlossen").Value) Then
                abgeschlossen = CBool(dgZaehler.Rows(e.RowIndex).Cells("colAbgeschlossen").Value)
            Else
                abgeschlossen = False
            End If

            ' Only the document, edit and two navigation columns react; a click on any other
            ' column does nothing further.
            Select Case dgZaehler.Columns(e.ColumnIndex).Name
                Case "colDokument"
                    ' Documents need a property id, so without m_LiegID only an information
                    ' message appears.
                    If (m_LiegID <> String.Empty) Then

                        ' Writing is allowed if either the project-dependent policy for this
                        ' property or the tool-wide policy allows it, and the combined result goes
                        ' to the document dialog.
                        Dim allowWrite As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend(ProvidedName, m_LiegID)
                        Dim allowWriteTool As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedName)

                        ' Meter documents go into an ENERGIEMANAGEMENT subfolder of the path the
                        ' plug-in manager reports for the property.
                        Dim ah_path As String = IO.Path.Combine(CStr(m_PluginManager.QueryInformation(m_LiegID, "FMS Baum", "objman")), "ENERGIEMANAGEMENT")

                        Dim dlgDocMan As TORTERIO.BLL.DRARALIO.FDoc = New TORTERIO.BLL.DRARALIO.FDoc(m_datasource, m_PluginManager, Dblayer.DOC_CAT, Dblayer.DOC_WID_ITEM, zaeh_id, allowWrite.AllowWrite Or allowWriteTool.AllowWrite, ah_path)
                        ' Each document server setting is read from PropertyService, and the
                        ' second argument is the value used when none is stored.
                        dlgDocMan.DocServerPath = PropertyService.Get("RKVView.Documents.DocServerPath", "L:\RKVView_Dokumente")
                        dlgDocMan.DocServerVerifyPath = PropertyService.Get("RKVView.Documents.DocServerVerifyPath", "L:\RKVView_Dokumente\Verify")
                        dlgDocMan.DocServerTimeOut = PropertyService.Get("RKVView.Documents.Timeout", 120)
                        dlgDocMan.DocServerUse = PropertyService.Get("RKVView.Documents.UseDocServer", True)
                        ' The document validity period covers exactly the selected calendar year,
                        ' from 1 January to 31 December.
                        Dim docLaufzeit As New TORTERIO.BLL.Dokumentenlaufzeit(m_datasource, True, 0, zaeh_id, "", "", CStr(tbJahr.Value), True)
                        docLaufzeit.DatumFrom = New Date(Convert.ToInt32(tbJahr.Value), 1, 1)
                        docLaufzeit.DatumTo = New Date(Convert.ToInt32(tbJahr.Value), 12, 31)

                        dlgDocMan.DokLaufzeit = docLaufzeit

                        dlgDocMan.DocAssignPrimaryKey = zaeh_id
                        dlgDocMan.DocAssignType = Documents.DocumentAssignType.EM
                        ' For a closed meter, the dialog hides the add-link option and the remove
                        ' column, so documents can no longer be linked or removed there.
                        If abgeschlossen Then
                            dlgDocMan.ShowAddLink = False
                            dlgDocMan.ShowEntfernenColumn = False
                        End If
                        dlgDocMan.ShowDialog()
                        dlgDocMan.Dispose()
                        dlgDocMan = Nothing
                        ' The grid is reloaded after the dialog closes so that changes made in the
                        ' dialog appear.
                        LoadDatenZaehler(m_EbbID)
                    Else
                        MsgBox("Dem EBB wurde keine Liegenschaft zugeordnet --> kein Upload möglich.", MsgBoxStyle.Information)
                    End If

                Case "colEdit"

                    Dim eingabeForm As FEingabe

                    ' The group id from the hidden colGruppeID column selects the ZaehlerArt
                    ' passed to FEingabe. 1 gives Fernwaerme, 2 Erdgas, 3333 Oel, 10 Strom, 20
                    ' Wasser, 3 Holz and 30 Motoren.
                    If enterg = 1 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Fernwaerme, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 2 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Erdgas, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 3333 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Oel, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 10 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Strom, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 20 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Wasser, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 3 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Holz, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    ElseIf enterg = 30 Then
                        eingabeForm = New FEingabe(m_datasource, ZaehlerArt.Motoren, m_EbbID, zaeh_id, zaehlernr, enterg, AnzeigeEnum.ExterneEingabe, tbJahr.Value.ToString)
                    End If

                    ' The form is shown modally and then disposed, and the meter grid is reloaded
                    ' afterwards regardless of what was done in the form.
                    eingabeForm.StartPosition = FormStartPosition.CenterParent
                    eingabeForm.ShowDialog()
                    eingabeForm.Dispose()


                    ''neu laden
                    LoadDatenZaehler(m_EbbID)

                ' Both navigation columns share the lookup of the element's hierarchy id and app
                ' space; only the last step differs.
                Case m_colGoToPlan, m_colGoToDox

                    Try
                        'Plan anzeigen
                        Dim elemId = dataRowView.Item("PIDX_UID").ToString()
                        ' An empty PIDX_UID means nothing is assigned, which has its own message.
                        If elemId <> String.Empty Then
                            ' The query finds element p by its UID and the root whose hid is a
                            ' prefix of p's HID, taking the root's SEC_ASSIGN entry with XID 10.
                            ' That entry's Id2 is returned as AppSpaceUid. Single quotes in the id
                            ' are doubled so the id stays one string literal.
                            Dim sql = "select p.HID, asg.Id2 as AppSpaceUid from TORTERIO_DOX.SEC_ASSIGN asg" & vbCrLf
                            sql &= "inner join TORTERIO_DOX.PIDX proot on asg.Id1 = proot.UID" & vbCrLf
                            sql &= "inner join TORTERIO_DOX.PIDX p on p.HID like proot.hid + '%'" & vbCrLf
                            sql &= $"where asg.XID = 10 and p .UID='{elemId.Replace("'", "''")}'" & vbCrLf
                            Dim row = m_datasource.GetFirstRow(sql)
                            ' A Nothing row is handled as "no assignment found".
                            If Not row Is Nothing Then
                                Dim hid = row("HID").ToString()
                                Dim appSpaceUid = row("AppSpaceUid").ToString()

                                If dgZaehler.Columns(e.ColumnIndex).Name = m_colGoToPlan Then

                                    ' When several plans belong to the hid, the first row with
                                    ' REF_TYPE 'Zeichnungsreferenz' is preferred, otherwise the
                                    ' first row is used.
                                    Dim assData = DataElements.GetAssociatedPlans2HID(m_datasource, hid)
                                    ' A Nothing table counts as having no plans, because the
                                    ' null-conditional comparison yields Nothing, which If treats
                                    ' as False.
                                    If assData?.Rows.Count > 0 Then
                                        Dim r = assData.Rows(0)
                                        If assData.Rows.Count > 1 Then
                                            Dim selectedRows = assData.Select("REF_TYPE = 'Zeichnungsreferenz'")
                                            If selectedRows Is Nothing = False AndAlso selectedRows.Length > 0 Then r = selectedRows(0)
                                        End If

                                        ' Zoom scale passed to every ZoomOnElement call below.
                                        Dim scale As Double = 10.0

                                        ' The drawing is opened before deselecting and zooming so
                                        ' that both act on the now current document. The element
                                        ' is located by the first non-empty key in the order
                                        ' RKV_ID, HID, HANDLE, and if all three are empty no zoom
                                        ' happens.
                                        m_PluginManager.OpenDrawingWaitForNew(CStr(r("DWF_NAME")))

                                        'Deselect all objects
                                        XMLStructure.XMLDocument.XMLDoc.CurrentXMLDoc.GraphDoc.DeselectObjects()

                                        'Zoom and selecte RKV-ID
                                        If r("RKV_ID").ToString() <> String.Empty Then
                                            m_PluginManager.ZoomOnElement(String.Empty, r("RKV_ID").ToString(), String.Empty, String.Empty, scale, True)
                                        ElseIf r("HID").ToString() <> String.Empty Then
                                            m_PluginManager.ZoomOnElement(String.Empty, String.Empty, r("HID").ToString(), String.Empty, scale, True)
                                        ElseIf r("HANDLE").ToString() <> String.Empty Then
                                            m_PluginManager.ZoomOnElement(String.Empty, String.Empty, String.Empty, r("HANDLE").ToString(), scale, True)
                                        End If

                                        ' The session value is set under this plug-in's name only
                                        ' after the plan has been opened.
                                        Call SessionService.Set(ProvidedName, "RKVView_ViewerDoc_Foreground", 1)
                                    Else
                                        MsgBox("Es konnte keine Zuweisung gefunden werden!", MsgBoxStyle.Exclamation, "zur Zuweisung...")
                                    End If

                                Else
                                    'Zur Anlage dazuschalten
                                    PlugInManager.PluginSwitch.SwitchPluginDOX(appSpaceUid, hid)
                                End If
                            Else
                                MsgBox("Es konnte keine Zuweisung gefunden werden!", MsgBoxStyle.Exclamation, "zur Zuweisung...")
                            End If
                        Else
                            MsgBox("Es wurde keine Zuweisung hinterlegt!", MsgBoxStyle.Exclamation, "zur Zuweisung...")
                        End If
                    Catch ex As Exception
                        ' Navigation errors are reported through ShowError, unlike the outer
                        ' handler, which uses LogError.
                        LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Wechslen zur Zuweisung!", ex)
                    End Try
            End Select
        Catch ex As Exception
            LogHandler.LogError(GetType(EMExEinMain), "Fehler beim Zähler", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Formatierung D-Hinzugefügt in den Grids
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dgZaehler_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgZaehler.CellFormatting
        Try
            If dgZaehler.Columns(e.ColumnIndex).Name = "colAktiv" Then
                ' An empty value, ignoring line breaks, counts as active. Otherwise the first four
                ' characters are compared as text with the selected year. With the picker at year
                ' Y, a value beginning with Y-1 shows Inaktiv, and one beginning with Y or later
                ' shows Aktiv.
                If Len(e.Value.ToString.Replace(vbLf, "").Replace(vbCr, "")) = 0 Then
                    e.Value = "Aktiv"
                Else
                    If (e.Value.ToString.Substring(0, 4) < tbJahr.Value.ToString) Then
                        e.Value = "Inaktiv"
                    Else
                        e.Value = "Aktiv"
                    End If
                End If
            ElseIf dgZaehler.Columns(e.ColumnIndex).Name = "colabg" Then
                ' The image comes from the bound row rather than the hidden cell, because the grid
                ' columns are formatted independently.
                Dim dataRowView As DataRowView = CType(dgZaehler.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView)

                ' Same rule as in LoadDatenZaehler: DBNull or False gives the red image, and
                ' anything else gives green.
                If IsDBNull(dataRowView.Item("abgeschlossen")) OrElse dataRowView.Item("abgeschlossen") = False Then
                    e.Value = My.Resources.red
                Else
                    e.Value = My.Resources.green
                End If
            End If
        Catch ex As Exception
            ' Formatting errors are logged with the exception's own message, and the cell keeps
            ' its unformatted value.
            LogHandler.LogError(GetType(EMExEinMain), ex.Message, ex)
        End Try
    End Sub
#End Region
    '========================================================================================================================================
    'Verbrauchsreport
    '========================================================================================================================================
#Region "Verbrauchsreport"
    Private Sub LoadVerbrauchsreport(ByVal EbbID As String)
        Dim SQL As String
        Dim DT As DataTable

        ' Q_SU_VB rows are joined to the meter, energy and tariff tables and summed per unit,
        ' year, comparison unit and energy kind. Only years from 1994 on are included, ordered by
        ' energy kind and then year. sgmeh2 sums GMEH divided by FO_VERGLEICH row by row, so GMEH
        ' 1000 with FO_VERGLEICH 10 adds 100. The text columns auswahl through kz come back as
        ' empty strings, so the table already carries them. CInt throws on a non-numeric m_EbbID,
        ' and this method has no handler of its own.
        SQL = "SELECT Q_SU_VB.EBB_ID, Sum(Q_SU_VB.GMKO) AS SGMKO, Sum(Q_SU_VB.GMKONETTO) AS SGMKONETTO, Sum(Q_SU_VB.GMEH) AS SGMEH, Q_SU_VB.JAHR, Sum(Q_SU_VB.Tage) AS STage, T_EM_TARIF.ME_VERGLEICH, Sum(([GMEH]/[FO_VERGLEICH])) AS sgmeh2, T_EM_ENERGIE.EN_ART,  Sum(Q_SU_VB.T) AS ANZAHL_Z,'' as auswahl " & vbCrLf _
             & ",'' as kosten,'' as abw1,'' as abw2,'' as abw3,'' as m2 , '' as hgt,'' as kzk, '' as kz" & vbCrLf _
             & " FROM T_EM_ZAEHLER INNER JOIN T_EM_ENERGIE ON T_EM_ZAEHLER.ENERGIETRAEGER = T_EM_ENERGIE.ENT_ID INNER JOIN Q_SU_VB ON T_EM_ZAEHLER.ZAEHLER_ID = Q_SU_VB.ZAEHLER_ID INNER JOIN T_EM_TARIF ON T_EM_ZAEHLER.TARIF_ID = T_EM_TARIF.TARIF_ID " _
             & " WHERE Q_SU_VB.EBB_ID = " & CInt(m_EbbID) & " and jahr >=1994" _
             & " GROUP BY Q_SU_VB.EBB_ID, Q_SU_VB.JAHR, T_EM_TARIF.ME_VERGLEICH, T_EM_ENERGIE.EN_ART ORDER BY T_EM_ENERGIE.EN_ART, Q_SU_VB.JAHR"

        DT = m_datasource.RunQuery(SQL)
        ' The table passes through DataTableLeerzeile before binding, and
        ' FormatGridVerbrauchsreport runs only after binding, so it can reach the bound columns.
        dgReport.DataSource = DataTableLeerzeile(DT)

        FormatGridVerbrauchsreport()

    End Sub
#End Region

End Class
