' Shows and edits the address and the two responsible contacts for one record, which is identified
' by the ID given to the constructor. The constructor stores the data source, the ID and the
' current user's ID, then calls LoadDaten to fill the text boxes from a joined query. Where a
' person number is stored, the name and phone are taken from the staff directory, and a non-empty
' dwv value then overrides that phone. Editing any box enables Save, and Save sends every box's
' text plus the user ID to Dblayer.InsertLiegInfo.
Imports TORTERIO.XMLStructure
Imports ishlib
Imports TORTERIO.Types

Public Class FLiegInfo
    Dim m_ebbID As Integer
    Dim m_ds As TORTERIODataSource
    Dim m_uid As Integer

    ''' <summary>
    ''' InitializeComponent must run before LoadDaten, because LoadDaten writes into the designer's
    ''' controls.
    ''' </summary>
    Public Sub New(ByVal ds As TORTERIODataSource, ByVal EbbID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.m_ds = ds
        Me.m_ebbID = EbbID
        ' The user ID is read once, when the form is created, and that same value is sent with
        ' every save.
        Me.m_uid = DRARALIOSecurityProvider.CurrentUser.ID
        LoadDaten()

    End Sub

    ''' <summary>
    ''' If the query returns no row, the boxes keep their designer values. Text set here also raises
    ''' the TextChanged handler, so loading any changed value leaves Save enabled.
    ''' </summary>
    Private Sub LoadDaten()
        Try
            Dim sSQL As String

            ' The CASE falls back to the linked table's ID when the record's own ID is 0 or NULL.
            ' For example, liegid 0 with t_em_ebb_rkv.lieg_id 17 gives 17.
            sSQL = "SELECT typgruppe,bezeichnung,strasse,ort,plz,telefon,email,verantwortlich1,verantwortlich2,dwv1,dwv2,adrhg,abteilung,case when liegid = 0 " & vbCrLf
            sSQL &= " or liegid is null then t_em_ebb_rkv.lieg_id else liegid end as liegid,case when objid = 0 or objid is null then t_em_ebb_rkv.obj_id else objid end as objid,t_em_ebb.typ_id,pnr1,pnr2,datenlieferant,datenlieferantpnr,teldatenlieferant " & vbCrLf
            sSQL &= " FROM T_EM_EBB left join t_em_ebbtyp on t_em_ebb.typ_id = t_em_ebbtyp.typ_id left join t_em_ebb_rkv on t_em_ebb.ebb_id = t_em_ebb_rkv.ebb_id " & vbCrLf
            sSQL &= " where t_em_ebb.ebb_id = " & m_ebbID

            Dim dtEbb As System.Data.DataTable = m_ds.RunQuery(sSQL)
            If dtEbb.Rows.Count > 0 Then
                ' The left join can return several rows for one ID, and only the first is used.
                Dim Adr As DataRow = dtEbb.Rows(0)
                Dim dtRkv As DataTable
                Dim strSelect As String = "select distinct *   from t_em_ebb_rkv where ebb_id=" & m_ebbID
                dtRkv = m_ds.RunQuery(strSelect)
                Dim strSelect2 As String = "select count(lieg_id), lieg_id from dbo.T_EM_EBB_RKV group by lieg_id,obj_id having count(lieg_id)=1 and lieg_id = '" & Adr("liegid").ToString.Replace("'", "''") & "' and obj_id='" & Adr("objid").ToString.Replace("'", "''") & "'"
                m_ds.RunQuery(strSelect2)
                Me.tbWirtschaftskoerper.Text = Adr("bezeichnung").ToString
                Me.tbStrasse.Text = Adr("strasse").ToString
                Me.tbOrt.Text = Adr("ort").ToString
                Me.tbPLZ.Text = Adr("plz").ToString

                Me.tbTel.Text = Adr("telefon").ToString
                ' The stored e-mail, unless the first person's department has one (below).
                Me.tbEmail.Text = Adr("email").ToString
                ' With no first person number, the stored name and dwv1 are shown as entered, on
                ' white boxes.
                If IsDBNull(Adr("pnr1")) OrElse Adr("pnr1") = String.Empty Then
                    Me.tbErsteVerantwortlicher.BackColor = Color.White
                    Me.tbErsterTel.BackColor = Color.White
                    Me.tbErsteVerantwortlicher.Text = Adr("verantwortlich1").ToString
                    Me.tbErsterTel.Text = Adr("dwv1").ToString
                Else
                    ' Doubling single quotes keeps the person number inside the SQL string
                    ' literal.
                    sSQL = "select ident,erw.HauptNrBez as hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & Adr("pnr1").ToString.Replace("'", "''") & "'"
                    ' If the directory has no person for this number, the stored name is shown as
                    ' entered.
                    Dim dtPerson As DataTable = m_ds.RunQuery(sSQL)
                    If dtPerson.Rows.Count > 0 Then
                        Dim person As DataRow = dtPerson.Rows(0)
                        Me.tbErsteVerantwortlicher.Text = person("ident").ToString.Trim
                        ' The Tag keeps the person number next to the displayed ident.
                        Me.tbErsteVerantwortlicher.Tag = Adr("pnr1")
                        If Not person("hauptnummer").ToString = String.Empty Then
                            ' The directory phone is built as main number, " / ", then extension,
                            ' so "0711" and "42" give "0711 / 42". Khaki marks a phone that came
                            ' from the directory.
                            Me.tbErsterTel.Text = person("hauptnummer") & " / " & person("klappe")
                            Me.tbErsterTel.BackColor = Color.Khaki
                        End If
                    Else
                        Me.tbErsteVerantwortlicher.Text = Adr("verantwortlich1").ToString
                    End If

                    'Verantwortlicher per EMail suchen:
                    Dim asSQL As String = "select email from  T_telvz_vwDienststellen where abtid in  (select AbteilungsID from T_telvz_vwMitarbeiterErw where id ='" & Adr("pnr1").ToString.Replace("'", "''") & "' )"
                    Dim dtMail As DataTable = m_ds.RunQuery(asSQL)
                    ' Only the first department row is used, and only if its e-mail is non-empty.
                    If dtMail.Rows.Count > 0 AndAlso dtMail.Rows(0)("email").ToString <> String.Empty Then
                        Me.tbEmail.Text = dtMail.Rows(0)("email").ToString
                    End If

                End If
                'mit dwv1 übersteuern
                If Not Adr("dwv1").ToString = String.Empty Then
                    ' A non-empty dwv1 replaces any directory phone, for example "0711 / 42", and
                    ' makes the box editable on a white background.
                    Me.tbErsterTel.Text = Adr("dwv1")
                    Me.tbErsterTel.ReadOnly = False
                    Me.tbErsterTel.BackColor = Color.White
                End If

                ' The second person follows the same steps as the first, except that there is no
                ' Khaki marking and no e-mail lookup.
                If IsDBNull(Adr("pnr2")) OrElse Adr("pnr2") = String.Empty Then
                    Me.tbZweiterVerantwortlicher.BackColor = Color.White
                    Me.tbZweiterTel.BackColor = Color.White
                    Me.tbZweiterVerantwortlicher.Text = Adr("verantwortlich2").ToString
                    Me.tbZweiterTel.Text = Adr("dwv2").ToString
                Else

                    sSQL = "select ident,erw.HauptNrBez as  hauptnummer,klappe from t_fms_person left join T_telvz_vwMitarbeiterErw erw on  erw.Id = T_FMS_Person.PNR where t_fms_person.pnr='" & Adr("pnr2").ToString.Replace("'", "''") & "'"
                    Dim dtPerson As DataTable = m_ds.RunQuery(sSQL)
                    If dtPerson.Rows.Count > 0 Then
                        Dim person As DataRow = dtPerson.Rows(0)
                        Me.tbZweiterVerantwortlicher.Text = person("ident").ToString.Trim
                        Me.tbZweiterVerantwortlicher.Tag = Adr("pnr2")
                        If Not person("hauptnummer").ToString = String.Empty Then
                            Me.tbZweiterTel.Text = person("hauptnummer") & " / " & person("klappe")
                        End If
                    Else
                        Me.tbZweiterVerantwortlicher.Text = Adr("verantwortlich2").ToString
                    End If

                End If
                'mit dwv2 übersteuern
                If Not Adr("dwv2").ToString = String.Empty Then
                    ' As with dwv1, a non-empty dwv2 wins over the directory phone.
                    Me.tbZweiterTel.Text = Adr("dwv2")
                    Me.tbZweiterTel.ReadOnly = False
                    Me.tbZweiterTel.BackColor = Color.White
                End If
            End If

        Catch ex As Exception
            ' Any exception stops loading at that point, so boxes filled before it keep their
            ' values.
            TORTERIO.LogHandler.ShowError(GetType(FLiegInfo), "Fehler beim Laden der Daten " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            ' The ID is passed as a string, and PLZ is passed before Ort. Save is disabled only
            ' when the call returns True. A False result gives no message and leaves Save enabled.
            If Dblayer.InsertLiegInfo(m_ds, CStr(m_ebbID), Me.tbWirtschaftskoerper.Text, Me.tbStrasse.Text, Me.tbPLZ.Text, Me.tbOrt.Text, Me.tbTel.Text, Me.tbEmail.Text, Me.tbErsteVerantwortlicher.Text, Me.tbErsterTel.Text, Me.tbZweiterVerantwortlicher.Text, Me.tbZweiterTel.Text, m_uid) Then
                MsgBox("Speicherung erfolgreich. ", MsgBoxStyle.Information)
                Me.cmdSave.Enabled = False
            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FLiegInfo), "Fehler beim Speichern der Daten " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing does not check whether Save is still enabled.
        Me.Close()
    End Sub

    Private Sub Textbox_TextChanged(sender As Object, e As EventArgs) Handles tbWirtschaftskoerper.TextChanged, _
        tbStrasse.TextChanged, tbOrt.TextChanged, tbPLZ.TextChanged, tbTel.TextChanged, tbEmail.TextChanged, tbErsteVerantwortlicher.TextChanged, _
        tbErsterTel.TextChanged, tbZweiterVerantwortlicher.TextChanged, tbZweiterTel.TextChanged
        ' Every edit re-enables Save after a successful save had disabled it.
        Me.cmdSave.Enabled = True
    End Sub


End Class
