' Implements a form for entering and acknowledging external meter readings of one meter, keyed by
' ebbid, meter id and year. The constructor stores that context, sets the year spinner and header
' labels, and builds the grid columns by meter type. It then loads the matching rows into m_dt and
' applies display mode and rights. LoadDaten runs again after every year change, add, delete,
' acknowledge and revoke, and it ends in LoadBerechtigung so those restrictions win over its own
' button states. cmdSave.Enabled works as the shared unsaved-changes flag that the edit handlers
' set and the close and acknowledge paths read.
Imports TORTERIO.LogHandler
Imports TORTERIO.XMLStructure
Imports TORTERIO.TORTERIO_DataGridView
Imports DRARALIOSecure

Public Class FEingabe
    ''' <summary>
    ''' Data source passed to every query and Dblayer call of the form.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    Private m_ZaehlerArt As ZaehlerArt
    Private m_EbbID As String
    Private m_ZaehlerID As String
    Private m_ZaehlerNr As String
    ''' <summary>
    ''' Table bound to the grid and replaced on each LoadDaten. Speichern writes its rows back, and
    ''' cmdQuittieren_Click checks its row count.
    ''' </summary>
    Private m_dt As DataTable
    Private m_GruID As String
    Private m_UID As Integer
    ''' <summary>
    ''' Display mode that LoadBerechtigung reads to choose between review mode and external entry.
    ''' </summary>
    Private m_Anzeige As AnzeigeEnum
    ''' <summary>
    ''' Initial year as text; LoadJahresNumericUD converts it with CDec, and from then on the
    ''' spinner value, not this field, selects the rows.
    ''' </summary>
    Private m_jahr As String
    ''' <summary>
    ''' AllowWrite of this policy gates adding, saving, acknowledging and deleting.
    ''' </summary>
    Private m_SecPolicy As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Only its GroupLevel is read: a value below 9999 makes the revoke button visible.
    ''' </summary>
    Private m_SecPolicyQuittierungAufheben As DRARALIOSecurityPolicy
    ''' <summary>
    ''' Fixed comma-decimal, dot-grouping format, independent of the current culture, used by the
    ''' Zählerstand key filter and its end-of-edit formatting.
    ''' </summary>
    Private m_VerbauchFormatInfo As Globalization.NumberFormatInfo = New System.Globalization.NumberFormatInfo With {
            .NumberDecimalSeparator = ",",
            .NumberGroupSeparator = "."
        }

    ''' <summary>
    ''' The call order matters: the year must be set before LoadDaten builds its query, and
    ''' LoadBerechtigung comes last so mode and rights override button states set by loading.
    ''' </summary>
    Sub New(ds As TORTERIODataSource, Art As ZaehlerArt, EBBID As String, ZaehlerID As String, ZaehlerNR As String, GruID As String, AnzeigeEnum As AnzeigeEnum, jahr As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        m_SecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabe")
        m_SecPolicyQuittierungAufheben = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabeQuittierungAufheben")

        ' Columns are added by hand in LoadStruktur and bound through DataPropertyName; with auto
        ' generation on, every table column would appear a second time.
        dgEingabe.AutoGenerateColumns = False

        m_ds = ds
        m_ZaehlerArt = Art
        m_EbbID = EBBID
        m_ZaehlerID = ZaehlerID
        m_ZaehlerNr = ZaehlerNR
        m_GruID = GruID
        m_Anzeige = AnzeigeEnum
        ' User id taken once at opening and written with every saved row.
        m_UID = DRARALIOSecurityProvider.CurrentUser.ID
        m_jahr = jahr

        ' Setting tbJahr.Value raises ValueChanged when it differs from the spinner's current
        ' value, so LoadDaten can already run inside this call.
        LoadJahresNumericUD()
        LoadLabel()
        LoadStruktur()
        LoadDaten()
        LoadBerechtigung()
    End Sub

    ''' <summary>
    ''' Builds every possible column once, bound by DataPropertyName to the fields of the entry
    ''' table, then switches on the type-specific ones; an exception is swallowed and leaves only
    ''' the columns added so far.
    ''' </summary>
    Private Sub LoadStruktur()
        Try
            Call AddTextboxColumnToDG(dgEingabe, "colEnergietraeger", "Energieträger", "energietraeger", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)
            dgEingabe.Columns("colEnergietraeger").Visible = False

            Call AddTextboxColumnToDG(dgEingabe, "colMengeneinheit", "Mengeneinheit", "Mengeneinheit", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleRight)

            Call AddTextboxColumnToDG(dgEingabe, "colVerbrauchsstelle", "verbrauchsstelle", "verbrauchsstelle", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            Call dgAddDatumColumn(dgEingabe, "colAblesedatum", "Ablesedatum", "Ablesedatum", 100, DataGridViewAutoSizeColumnsMode.None, False, True)

            Call AddTextboxColumnToDG(dgEingabe, "colZaehlernr", "zaehlernr", "zaehler_id", 10, 100, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colZaehlerkonstante", "Zählerkonstante", "zaehlerkonstante", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            Call AddTextboxColumnToDG(dgEingabe, "col1fachTarif", "1-fach Tarif", "einfachtarif", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colWinterTag", "Winter-Tag", "WinterTag", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colWinterNacht", "Winter-Nacht", "WinterNacht", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colSommerTag", "Sommer-Tag", "SommerTag", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colSommerNacht", "Sommer-Nacht", "SommerNacht", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            Call AddTextboxColumnToDG(dgEingabe, "colWinter", "Winter", "Winter", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colSommer", "Sommer", "Sommer", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colTag", "Tag", "Tag", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colNacht", "Nacht", "Nacht", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            Call AddTextboxColumnToDG(dgEingabe, "colZaehlerstand", "Zählerstand", "zaehlerstand", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colTankinhalt", "Tankinhalt", "tankinhaltjahresmenge", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colEinkaufsmenge", "Einkaufsmenge", "Einkaufsmenge", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colkostenNetto", "KostenNetto", "Kostennetto", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            ' Kanalverrechnung is a combo column offering only "Ja" and "Nein"; a stored value
            ' outside these items raises DataError, which dgEingabe_DataError swallows.
            Dim cb As New DataGridViewComboBoxColumn
            cb.Name = "colKanalverrechnung"
            cb.Items.Add("Ja")
            cb.Items.Add("Nein")
            cb.HeaderText = "Kanalverrechnung"
            cb.Width = 110
            cb.DataPropertyName = "Kanalverrechnung"
            cb.Visible = False
            dgEingabe.Columns.Add(cb)
            Call AddTextboxColumnToDG(dgEingabe, "colLagerstand", "Lagerstand", "Lagerstand", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            Call AddTextboxColumnToDG(dgEingabe, "colVerbrauch", "Verbrauch", "Verbrauch", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)
            Call AddTextboxColumnToDG(dgEingabe, "colDurchschnitt", "Durchschn. Preis je Liter Netto (ohne Mwst.)", "PreisDurchschnitt", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleRight)

            ' Visibility by meter type: Strom shows the nine tariff columns, Fernwaerme and Erdgas
            ' the meter reading, Oel tank content, purchase and cost, Wasser channel billing and
            ' reading, Holz stock, purchase and cost, Motoren consumption and average price. Any
            ' other type gets none of these.
            If m_ZaehlerArt = ZaehlerArt.Strom Then
                dgEingabe.Columns("col1fachTarif").Visible = True
                dgEingabe.Columns("colWinterTag").Visible = True
                dgEingabe.Columns("colWinterNacht").Visible = True
                dgEingabe.Columns("colSommerTag").Visible = True
                dgEingabe.Columns("colSommerNacht").Visible = True
                dgEingabe.Columns("colTag").Visible = True
                dgEingabe.Columns("colNacht").Visible = True
                dgEingabe.Columns("colWinter").Visible = True
                dgEingabe.Columns("colSommer").Visible = True
            ElseIf m_ZaehlerArt = ZaehlerArt.Fernwaerme Or m_ZaehlerArt = ZaehlerArt.Erdgas Then
                dgEingabe.Columns("colZaehlerstand").Visible = True
            ElseIf m_ZaehlerArt = ZaehlerArt.Oel Then
                dgEingabe.Columns("colTankinhalt").Visible = True
                dgEingabe.Columns("colEinkaufsmenge").Visible = True
                dgEingabe.Columns("colkostenNetto").Visible = True
            ElseIf m_ZaehlerArt = ZaehlerArt.Wasser Then
                dgEingabe.Columns("colKanalverrechnung").Visible = True
                dgEingabe.Columns("colZaehlerstand").Visible = True
            ElseIf m_ZaehlerArt = ZaehlerArt.Holz Then
                dgEingabe.Columns("colLagerstand").Visible = True
                dgEingabe.Columns("colEinkaufsmenge").Visible = True
                dgEingabe.Columns("colkostenNetto").Visible = True
            ElseIf m_ZaehlerArt = ZaehlerArt.Motoren Then
                dgEingabe.Columns("colVerbrauch").Visible = True
                dgEingabe.Columns("colDurchschnitt").Visible = True
            End If

            ' Added after the type branch so remark, id, closed flag and delete button stay at the
            ' right end; colAutoid feeds deletion and colAbgeschlossen feeds CellFormatting.
            Call AddTextboxColumnToDG(dgEingabe, "colAnmerkung", "Anmerkung", "Anmerkung", 250, 200, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call AddTextboxColumnToDG(dgEingabe, "colAutoid", "autoid", "autoid", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)
            Call AddTextboxColumnToDG(dgEingabe, "colAbgeschlossen", "abgeschlossen", "abgeschlossen", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, False, "", DataGridViewContentAlignment.MiddleLeft)
            Call dgAddDeleteColumn(dgEingabe)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadDaten()
        Try

            Dim sql As String = ""
            ' Single quotes in the meter id are doubled so the value stays inside the SQL literal.
            ' The year comes from the spinner, so changing it loads another year.
            sql = "select * from T_EM_ENERGIE_EXTERNE_EINGABE where ebbid=" & m_EbbID & " and zaehler_id='" & Replace(m_ZaehlerID, "'", "''") & "'"
            sql &= " and jahr='" & tbJahr.Value.ToString & "'"

            ' The bound table is replaced, so grid edits not yet saved are dropped by every
            ' reload.
            Dim dt As DataTable = m_ds.RunQuery(sql)
            m_dt = dt

            dgEingabe.DataSource = dt
            ' The closed state is read from the first row only; DBNull or False counts as open. A
            ' closed set locks the grid and the write buttons and shows creator, remark and status
            ' from that row.
            If dt.Rows.Count > 0 AndAlso Not IsDBNull(dt.Rows(0)("abgeschlossen")) AndAlso dt.Rows(0)("abgeschlossen") Then
                cmdQuittieren.Enabled = False
                cmdAdd.Enabled = False
                dgEingabe.ReadOnly = True
                ' cruid is turned into a user name, with the given fallback text when the person
                ' cannot be found.
                tbGeaendertVon.Text = Dblayer.GetUserNameByUserID(m_ds, dt.Rows(0)("cruid"), "Person in RKV-View nicht mehr vorhanden")
                tbBemerkung.Text = dt.Rows(0)("bemerkung").ToString()
                cmbStatus.Text = dt.Rows(0)("status").ToString()
                ' Disabled only after remark and status are filled in, because those assignments
                ' raise the change handlers that enable saving and closing.
                cmdSave.Enabled = False
                cmdAbschliessen.Enabled = False
            Else
                cmdQuittieren.Enabled = True
                ' Revoke is switched off for open data; LoadBerechtigung may turn it on again.
                cmdQuittierungAufheben.Enabled = False
                cmdAdd.Enabled = True
                dgEingabe.ReadOnly = False
            End If
            ' Review mode and missing write rights apply again after every reload.
            LoadBerechtigung()

        Catch ex As Exception
            ' Load errors are only logged, so the grid can stay on the previous data without a
            ' visible message.
            Call LogError(GetType(FEingabe), "Fehler beim Laden der Daten", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Header labels come from the meter master data. If none exists, they fall back to the values
    ''' stored in the first loaded entry row.
    ''' </summary>
    Private Sub LoadLabel()
        Try
            Dim dt As DataTable = Dblayer.GetZaehlerDaten(m_ds, m_ZaehlerID, m_EbbID)
            ' Preset to the meter id; it is replaced by m_ZaehlerNr only when master data was
            ' found.
            lbZaehlernr.Text = m_ZaehlerID

            If dt.Rows.Count > 0 Then
                lbEnergietraeger.Text = dt.Rows(0)("name").ToString
                lbMengeneinheit.Text = dt.Rows(0)("einheit").ToString
                lbVerbrauchsstelle.Text = dt.Rows(0)("zaehler_name").ToString
                lbZaehlerkonstante.Text = dt.Rows(0)("konstante").ToString
                lbZaehlernr.Text = m_ZaehlerNr
            ElseIf m_dt.Rows.Count > 0 Then
                lbEnergietraeger.Text = m_dt.Rows(0)("energietraeger").ToString
                lbMengeneinheit.Text = m_dt.Rows(0)("mengeneinheit").ToString
                lbVerbrauchsstelle.Text = m_dt.Rows(0)("verbrauchsstelle").ToString
                lbZaehlerkonstante.Text = m_dt.Rows(0)("zaehlerkonstante").ToString
            End If

            ' The meter constant applies to electricity meters only, so both of its labels are
            ' hidden for other types.
            If m_ZaehlerArt = ZaehlerArt.Strom Then
                lbKonstante.Visible = True
                lbZaehlerkonstante.Visible = True
            Else
                lbKonstante.Visible = False
                lbZaehlerkonstante.Visible = False
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Schreiben der Daten" & ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    Private Sub LoadJahresNumericUD()
        Try
            ' Years range from 1990 to five years past the current one. A start year outside that
            ' range, or non-numeric text, throws and is logged, leaving the spinner value
            ' unchanged.
            tbJahr.Minimum = 1990
            tbJahr.Maximum = Now.Year + 5
            tbJahr.Value = CDec(m_jahr)
        Catch ex As Exception
            Call LogError(GetType(FAuslesen), "Fehler beim Laden der Jahreszahlen", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each year change reloads from the database, so edits not yet saved are replaced by the rows
    ''' of the new year without a prompt.
    ''' </summary>
    Private Sub tbJahr_ValueChanged(sender As Object, e As EventArgs) Handles tbJahr.ValueChanged
        Call LoadDaten()
    End Sub

    ''' <summary>
    ''' Applied in three steps whose later blocks override earlier ones: display mode, then missing
    ''' write rights, then the revoke right.
    ''' </summary>
    Private Sub LoadBerechtigung()
        Try
            ' Review mode: read-only grid and hidden year spinner, but remark editable and revoke
            ' offered.
            If m_Anzeige = AnzeigeEnum.InterneEingabeAuslesen Then
                dgEingabe.ReadOnly = True
                cmdQuittierungAufheben.Visible = True
                cmdQuittierungAufheben.Enabled = True
                cmdAdd.Visible = False
                Label5.Visible = False
                cmdQuittieren.Enabled = False
                tbJahr.Visible = False
                tbBemerkung.ReadOnly = False
            ElseIf m_Anzeige = AnzeigeEnum.ExterneEingabe Then
                cmdQuittierungAufheben.Visible = False
                tbBemerkung.Enabled = False
                cmbStatus.Enabled = False
            End If

            'Lesen
            If m_SecPolicy.AllowWrite = False Then
                cmdAdd.Enabled = False
                cmdQuittieren.Enabled = False
                cmdQuittierungAufheben.Enabled = False
                cmdAbschliessen.Enabled = False
                cmdSave.Enabled = False
            End If

            'Quittieren
            If m_SecPolicyQuittierungAufheben.GroupLevel < 9999 Then
                cmdQuittierungAufheben.Visible = True
                If cmdQuittieren.Enabled = True Then
                    cmdQuittierungAufheben.Enabled = False
                Else
                    cmdQuittierungAufheben.Enabled = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any cell change marks the form dirty; cmdSave.Enabled is the flag that closing,
    ''' acknowledging and revoking check.
    ''' </summary>
    Private Sub dgEingabe_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgEingabe.CellValueChanged
        cmdSave.Enabled = True
        cmdAbschliessen.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletion needs the delete column, an editable grid and write rights, plus confirmation. The
    ''' row goes by its autoid, and the grid reloads only when the delete reports success.
    ''' </summary>
    Private Sub dgEingabe_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgEingabe.CellContentClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim dgr As DataGridViewRow
                dgr = dgEingabe.Rows(e.RowIndex)

                If dgEingabe.Columns(e.ColumnIndex).Name = "colDelete" AndAlso Not dgEingabe.ReadOnly AndAlso m_SecPolicy.AllowWrite Then
                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                        If Dblayer.DeleteZaehlerDatenByAutoid(m_ds, dgr.Cells("colautoid").Value) = True Then
                            Call LoadDaten()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Fehler" & ex.Message)
        End Try
    End Sub

    Private Sub dgEingabe_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgEingabe.CellFormatting
        Try
            Select Case dgEingabe.Columns(e.ColumnIndex).Name
                Case "colDelete"
                    ' Rows of a closed set get a blank image in place of the delete icon.
                    If Not IsDBNull(dgEingabe.Rows(e.RowIndex).Cells("colAbgeschlossen").Value) AndAlso dgEingabe.Rows(e.RowIndex).Cells("colAbgeschlossen").Value = True Then
                        e.Value = My.Resources.blank
                    End If
                Case "col1fachTarif", "colWinterTag", "colWinterNacht",
                     "colSommerTag", "colSommerNacht", "colTag",
                     "colNacht", "colWinter", "colSommer",
                     "colTankinhalt", "colEinkaufsmenge", "colkostenNetto",
                     "colLagerstand", "colVerbrauch"

                    ' Numeric amount columns are shown with two decimals through FormatNumber,
                    ' which follows the current culture; Zählerstand is not listed because
                    ' HandleColumnEndEdit formats it.
                    If IsNumeric(e.Value) Then
                        e.Value = FormatNumber(e.Value, 2)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' With unsaved changes (save enabled), "Yes" saves before closing and "No" closes and discards
    ''' them.
    ''' </summary>
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        If cmdSave.Enabled = True Then
            If MsgBox("Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie zuerst die Daten Speichern?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                Call Speichern()
                Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Call Speichern()
        ' Clears the dirty flag again after writing.
        cmdSave.Enabled = False
        cmdAbschliessen.Enabled = False
    End Sub

    ''' <summary>
    ''' Inserts a new entry for this meter, ebbid, year and group in the database; it appears only
    ''' through the following reload.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            If Dblayer.InsertEintrag(m_ds, m_ZaehlerArt, m_ZaehlerID, m_EbbID, tbJahr.Value.ToString, m_GruID) Then
                LoadDaten()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves and closes the form; it does not acknowledge the data.
    ''' </summary>
    Private Sub cmdAbschliessen_Click(sender As Object, e As EventArgs) Handles cmdAbschliessen.Click
        Call Speichern()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes back every row of m_dt, changed or not, identified by autoid. The form-level remark,
    ''' status and user id go into each row.
    ''' </summary>
    Private Sub Speichern()
        Try
            For Each r As DataRow In m_dt.Rows
                ' When the header field is editable, its texts overwrite energy carrier, unit and
                ' consumption point in every row before writing.
                If lbEnergietraeger.ReadOnly = False Then
                    r("energietraeger") = lbEnergietraeger.Text
                    r("mengeneinheit") = lbMengeneinheit.Text
                    r("verbrauchsstelle") = lbVerbrauchsstelle.Text
                End If

                ' Every field is passed as text via ToString, so DBNull values arrive as empty
                ' strings.
                Dblayer.UpdateEintrag(m_ds, r("autoid").ToString, m_ZaehlerArt, r("zaehler_id").ToString, r("ebbid").ToString, "", r("energietraeger").ToString,
                               r("mengeneinheit").ToString, r("verbrauchsstelle").ToString, r("ablesedatum").ToString, r("zaehlerstand").ToString, r("tankinhaltjahresmenge").ToString,
                               r("einkaufsmenge").ToString, r("kostennetto").ToString, r("zaehlerkonstante").ToString, r("einfachtarif").ToString, r("wintertag").ToString,
                               r("winternacht").ToString, r("sommertag").ToString, r("sommernacht").ToString, r("winter").ToString, r("sommer").ToString,
                               r("tag").ToString, r("nacht").ToString, r("verbrauch").ToString, r("preisdurchschnitt").ToString, r("kanalverrechnung").ToString, r("anmerkung").ToString, r("lagerstand").ToString,
                               tbBemerkung.Text, m_UID, cmbStatus.Text)
            Next
            ' The success message appears only after all rows were written; any exception skips it
            ' and is only logged.
            MsgBox("Speichern erfolgreich", vbInformation)
        Catch ex As Exception
            Call LogError(GetType(FEingabe), "Fehler beim Speichern der Daten", ex)
        End Try
    End Sub

    Private Sub cmdQuittieren_Click(sender As Object, e As EventArgs) Handles cmdQuittieren.Click
        Try
            ' Acknowledging requires no pending edits, so the stored data is what gets
            ' acknowledged.
            If cmdSave.Enabled = False Then
                If MsgBox("Wollen Sie die Daten wirklich quittieren?",
                   MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Dim b As Boolean = False
                    ' With no rows, an empty entry can be created first. b turns True once the
                    ' user agrees, whether or not the insert succeeded.
                    If m_dt.Rows.Count = 0 Then
                        If MsgBox("Es wurden noch keine Daten eingegeben." & vbNewLine &
                               "Soll eine Leerzeile angelegt und danach quittiert werden?",
                               MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            If Dblayer.InsertEintrag(m_ds, m_ZaehlerArt, m_ZaehlerID, m_EbbID, tbJahr.Value.ToString, m_GruID) Then
                                Call LoadDaten()
                            End If
                            b = True
                        End If
                    Else
                        b = True
                    End If

                    If b Then
                        ' Sets the flag to 1 for this meter, ebbid and year; the reload then locks
                        ' the grid.
                        If Dblayer.UpdateEingabeQuittieren(m_ds, m_ZaehlerID, m_EbbID, tbJahr.Value.ToString, 1) = True Then
                            Call LoadDaten()
                            ' Set after the reload so it overrides the button state LoadDaten and
                            ' LoadBerechtigung left.
                            cmdQuittierungAufheben.Enabled = True
                        End If
                    End If
                End If
            Else
                MsgBox("Änderungen wurden noch nicht gespeichert.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            Call LogError(GetType(FEingabe), "Fehler beim Quittieren der Daten", ex)
        End Try
    End Sub

    Private Sub cmdQuittierungAufheben_Click(sender As Object, e As EventArgs) Handles cmdQuittierungAufheben.Click
        Try
            If cmdSave.Enabled = False Then
                If MsgBox("Wollen Sie die Quittierung wirklich aufheben",
                               MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Sets the flag back to 0; the reload then reopens the grid for editing.
                    If Dblayer.UpdateEingabeQuittieren(m_ds, m_ZaehlerID, m_EbbID, tbJahr.Value.ToString, 0) = True Then
                        Call LoadDaten()
                        MsgBox("Quittierung aufgehoben", MsgBoxStyle.Information)
                        cmdQuittierungAufheben.Enabled = False
                    End If
                End If
            Else
                MsgBox("Änderungen wurden noch nicht gespeichert.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            Call LogError(GetType(FEingabe), "Fehler beim Quittieren der Daten", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Changing status or remark marks the form dirty, just as grid edits do.
    ''' </summary>
    Private Sub cmbStatus_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbStatus.SelectedValueChanged
        cmdSave.Enabled = True
        cmdAbschliessen.Enabled = True
    End Sub

    Private Sub tbBemerkung_TextChanged(sender As Object, e As EventArgs) Handles tbBemerkung.TextChanged
        cmdSave.Enabled = True
        cmdAbschliessen.Enabled = True
    End Sub

#Region "Event"

    ''' <summary>
    ''' Swallowing the event suppresses the grid's default error dialog, for example for a combo
    ''' value outside "Ja" and "Nein".
    ''' </summary>
    Private Sub dgEingabe_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgEingabe.DataError ' event handled to prevent error messages about cell entry
    End Sub

    ''' <summary>
    ''' Attaches the key filter only while a Zählerstand cell is being edited.
    ''' </summary>
    Private Sub dgEingabe_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgEingabe.EditingControlShowing
        HandleKeyPressEvent(sender, e, "colZaehlerstand")
    End Sub

    Private Sub dgEingabe_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgEingabe.CellEndEdit
        HandleColumnEndEdit(e.RowIndex, e.ColumnIndex, "colZaehlerstand")
    End Sub

    Private Sub HandleKeyPressEvent(sender As Object, e As DataGridViewEditingControlShowingEventArgs, columnName As String)
        ' The editing TextBox is reused between cells, so the handler is removed first: other
        ' columns get the box without it, and it never fires twice.
        Dim txt As TextBox = TryCast(e.Control, TextBox)
        ' The grid reuses its editing TextBox across cells, so the handler is removed first; other
        ' columns then get the box without it, and it never fires twice.
        If txt IsNot Nothing Then RemoveHandler txt.KeyPress, AddressOf txt_KeyPress
        If (dgEingabe.CurrentCell.ColumnIndex = dgEingabe.Columns(columnName).Index) Then
            If txt IsNot Nothing Then
                AddHandler txt.KeyPress, AddressOf txt_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows control keys, digits and one comma. A dot typed before any comma shows a warning and
    ''' is dropped, a dot after a comma is dropped silently, and a second comma is dropped.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim txt As TextBox = DirectCast(sender, TextBox)

        If (Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> m_VerbauchFormatInfo.NumberDecimalSeparator) Then
            e.Handled = True
        End If
        If (e.KeyChar = m_VerbauchFormatInfo.NumberGroupSeparator AndAlso txt.Text.Contains(m_VerbauchFormatInfo.NumberDecimalSeparator) = False) Then
            MessageBox.Show("Bitte verwenden Sie ein Komma (',') anstelle eines Punktes.", "Warnung", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Handled = True
        End If
        If (e.KeyChar = m_VerbauchFormatInfo.NumberDecimalSeparator AndAlso txt.Text.Contains(m_VerbauchFormatInfo.NumberDecimalSeparator)) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats a Zählerstand cell using the fixed format; text that does not parse stays
    ''' unchanged. Example: "1234" becomes "1.234", and "1234,50" parses to 1234.5 and becomes
    ''' "1.234,5".
    ''' </summary>
    Private Sub HandleColumnEndEdit(rowIndex As Integer, columnIndex As Integer, columnName As String)
        If (dgEingabe.Columns(columnIndex).Name = columnName) Then
            Dim value As Decimal
            If Decimal.TryParse(dgEingabe.Rows(rowIndex).Cells(columnIndex).Value.ToString(), Globalization.NumberStyles.Number, m_VerbauchFormatInfo, value) Then
                If value = Math.Floor(value) Then
                    dgEingabe.Rows(rowIndex).Cells(columnIndex).Value = value.ToString("N0", m_VerbauchFormatInfo)
                Else
                    ' This pattern keeps at least one and up to eleven decimals and drops trailing
                    ' zeros.
                    dgEingabe.Rows(rowIndex).Cells(columnIndex).Value = value.ToString("#,0.0##########", m_VerbauchFormatInfo)
                End If
            End If
        End If
    End Sub

#End Region

End Class
