Imports System.Data.OleDb
Imports TORTERIO
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports System.Data.Common

''' <summary>
''' Static data-access helpers for meters, yearly external entries and Bezugsgroessen, grouped per
''' EBB. Each method builds SQL text or an InsertUpateManager against the data source it is given.
''' Most methods catch exceptions, show a message box and return Nothing or False, so callers must
''' check for those values. GetSearchProviderData is the exception: it lets errors propagate.
''' </summary>
Public Class Dblayer
    ''' <summary>
    ''' Category key for AddDocCat. Both word ids below are registered under it, so changing it
    ''' moves all three registrations together.
    ''' </summary>
    Public Const DOC_CAT = 1745
    ''' <summary>
    ''' Word id for meter-entry documents, registered under DOC_CAT.
    ''' </summary>
    Public Const DOC_WID_ITEM = 10
    ''' <summary>
    ''' Word id for Bezugsgroessen documents, registered under DOC_CAT.
    ''' </summary>
    Public Const DOC_WID_Bezugsgroessen = 20
    ''' <summary>
    ''' The category is created before the two words, which refer to it by DOC_CAT. Both words reuse
    ''' the same group text as the category.
    ''' </summary>
    Shared Sub AddDocCat(ds As XMLStructure.TORTERIODataSource)
        FMDocuments.CreateCategory(ds, DOC_CAT, "EnergiemanagementExterneEingabe", "ENERGIEMANAGEMENT", "EnergiemanagementExterneEingabe")
        FMDocuments.CreateWord(ds, DOC_CAT, DOC_WID_ITEM, "ENERGIEMANAGEMENT")
        FMDocuments.CreateWord(ds, DOC_CAT, DOC_WID_Bezugsgroessen, "ENERGIEMANAGEMENT")
    End Sub
    ''' <summary>
    ''' Returns EBB rows with a non-empty bezeichnung that are not hidden, ordered by name, with
    ''' street, "PLZ / ORT", building name and liegid. With an empty pnr every such EBB is returned.
    ''' UserID only has an effect when pnr is given. On error it shows a message and returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetEbbs(ds As XMLStructure.TORTERIODataSource, Optional pnr As String = "", Optional UserID As String = "") As DataTable
        Try
            Dim para As New List(Of DbParameter)
            ' '**ND**' in STRASSE or ORT is replaced by an empty string, so a row with ORT
            ' '**ND**' and PLZ '1010' gives adresse '1010 / '.
            Dim sql = "select ebb_id,bezeichnung,case when lieg.STRASSE = '**ND**' then '' else lieg.STRASSE end as STRASSE, lieg.PLZ + ' / ' + case when lieg.ORT ='**ND**' then '' else lieg.ORT end  as adresse,obj.BEZ as gebbez,lieg.liegid" & vbCrLf
            sql &= " from t_em_ebb" & vbCrLf
            sql &= "left join T_LIEGENSCHAFT lieg on lieg.LIEGID= T_EM_EBB.LIEGID" & vbCrLf
            sql &= "left join T_OBJEKT obj on obj.LIEGID = T_EM_EBB.LIEGID and obj.OBJID = T_EM_EBB.ObjID" & vbCrLf
            ' This base filter always applies; the person filter below is only appended to it with
            ' AND.
            sql &= " where len(bezeichnung) > 0  and ausblenden<> 1" & vbCrLf
            If pnr <> String.Empty Then
                ' Opens a parenthesis so that the optional OR on externeUserID stays inside the
                ' AND group. With pnr 'P1' the clause becomes ((pnr1=@pnr or pnr2=@pnr) ...).
                sql &= " and ((pnr1=@pnr or pnr2=@pnr)" & vbCrLf
                para.Add(ds.GetNewParameter("@pnr", pnr))
                If UserID <> String.Empty Then
                    ' externeUserID is matched as text containing the id followed by ';'. For
                    ' UserID '42' the pattern is '%42;%'.
                    sql &= "or (externeUserID like '%' + @userid + ';%')" & vbCrLf
                    para.Add(ds.GetNewParameter("@userid", UserID))
                End If
                ' Closes the group opened with the pnr filter. It is needed whether or not the
                ' UserID branch ran.
                sql &= ")" & vbCrLf
            End If
            sql &= "order by bezeichnung"
            ' Values reach the query only through DbParameter objects; the SQL text holds just
            ' placeholders.
            Return ds.RunQuery(sql, para.ToArray())

        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der EBBs " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Looks up a user's name from ixuser. replaceText is returned when UserID is DBNull or the
    ''' lookup gives an empty name. UserID is an Object so that a DataRow cell can be passed
    ''' directly.
    ''' </summary>
    Public Shared Function GetUserNameByUserID(ds As XMLStructure.TORTERIODataSource, UserID As Object, replaceText As String) As String
        Try
            If Not IsDBNull(UserID) Then
                ' CLng throws for a non-numeric UserID. The Catch below turns that into Nothing.
                Dim sql As String = "select name from ixuser where id=" & CLng(UserID)
                Dim name = ds.GetValue(sql)
                If name = String.Empty Then
                    Return replaceText
                Else
                    Return name
                End If
            Else
                Return replaceText
            End If

        Catch ex As Exception
            ' Unlike the other methods this shows no message; it just returns Nothing, which
            ' callers must tell apart from replaceText.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Lists the meters of one EBB for a year, with entry status and a document count.
    ''' abgeschlossen = 1 selects the entry-driven query; any other value selects the meter-driven
    ''' one. The three check flags then add a status filter on T_EM_ENERGIE_EXTERNE_EINGABE.status.
    ''' jahr must be numeric, because the previous year is computed from it.
    ''' </summary>
    Public Shared Function GetZaehlerByEBBID(ds As XMLStructure.TORTERIODataSource, EBBID As Integer, LiegID As String, jahr As String, Optional abgeschlossen As Integer = 0, Optional chkAbgeschlossen As Boolean = False, Optional chkOffen As Boolean = False, Optional chkBearbeitung As Boolean = False) As DataTable
        Try
            Dim sql = String.Empty
            If abgeschlossen = 1 Then
                ' Starts from the entry table, so only meters that already have an entry for @jahr
                ' with abgeschlossen = @abgeschlossen appear. The Dokument column counts the union
                ' of ixDoc rows linked by RKVID with laufzeitvon in @jahr and T_DOC_ASSIGN rows of
                ' the meter assign type. UNION drops ids found in both sources, giving a text like
                ' 'Dokument hinzufügen (3)'.
                sql = "SELECT DISTINCT zae.ZAEHLER_NAME,
							isnull(zae.zaehler_nr, '') + ' / ' + isnull(zae.ZAEHLER_NAME, '') + ' / ' + isnull(z.Zaehler_nr, '') AS zaehler_NrNa,
							convert(NVARCHAR, zae.zaehler_id) AS Zaehler_id,
							zae.EBB_ID,
							isnull(tarifgruppe, '') + ' (' + isnull(T_EM_ENERGIE.en_art, '') + '-' + isnull(look.LONG, '') + ')' AS tarifgruppe,
							'1',
							tgru_id,
							'A' AS STATUS,
							'Dokument hinzufügen (' + (
									SELECT convert(NVARCHAR, COUNT(id))
									FROM 
									(select id from ixDoc
									LEFT JOIN T_DOC_EXT ext ON ext.DocID = ixDoc.id
									WHERE ixDoc.RKVID = convert(NVARCHAR, zae.ZAEHLER_ID)
										AND year(laufzeitvon) = @jahr
									union 
									select id from T_DOC_ASSIGN where ASSIGN_TYPE = @assigntype and ASSIGN_KEY_STR = zae.ZAEHLER_ID) as docs
									) + ')' AS Dokument,
							abgeschlossen,
							t_em_energie.name AS energietraegername,
							zae.DATUM_ENDE AS aktiv,
							T_EM_ENERGIE_EXTERNE_EINGABE.STATUS,
							zae.PIDX_UID
						FROM T_EM_ENERGIE_EXTERNE_EINGABE
						LEFT JOIN t_em_zaehler zae ON T_EM_ENERGIE_EXTERNE_EINGABE.zaehler_id = convert(NVARCHAR, zae.ZAEHLER_ID)
						LEFT JOIN T_EM_TARIF_GRUPPE ON T_EM_TARIF_GRUPPE.tgru_id = zae.gruppe
						LEFT JOIN t_em_energie ON zae.energietraeger = t_em_energie.ent_id
						LEFT JOIN T_EM_ZAEHLER z ON zae.NachfolgeZaehler = z.ZAEHLER_ID
						LEFT JOIN T_EM_LOOKUP look ON look.SHORT = T_EM_ENERGIE.EN_ART
							AND look.TYPE = 'en_art'
						WHERE zae.ebb_id = @ebbid
							AND T_EM_ENERGIE_EXTERNE_EINGABE.jahr = @jahr
							AND abgeschlossen = @abgeschlossen"
            Else
                ' Starts from the meter table and left-joins that year's entry, so meters without
                ' an entry still appear with NULL status and abgeschlossen. A meter is kept when
                ' its end year is at least the previous year or its end date is blank after
                ' stripping CR/LF, and its begin year is not after @jahr. For jahr 2023: begin
                ' 2019 and end 2022 is kept, end 2021 is dropped, begin 2024 is dropped.
                sql = "SELECT DISTINCT zae.ZAEHLER_NAME,
							isnull(zae.zaehler_nr, '') + ' / ' + isnull(zae.ZAEHLER_NAME, '') + ' / ' + isnull(z.zaehler_nr, '') AS zaehler_NrNa,
							convert(NVARCHAR, zae.zaehler_id) AS Zaehler_id,
							zae.EBB_ID,
							isnull(tarifgruppe, '') + ' (' + isnull(T_EM_ENERGIE.en_art, '') + '-' + isnull(look.LONG, '') + ')' AS tarifgruppe,
							'1',
							tgru_id,
							'A' AS STATUS,
							'Dokument hinzufügen (' + (
									SELECT convert(NVARCHAR, COUNT(id))
									FROM 
									(select id from ixDoc
									LEFT JOIN T_DOC_EXT ext ON ext.DocID = ixDoc.id
									WHERE ixDoc.RKVID = convert(NVARCHAR, zae.ZAEHLER_ID)
										AND year(laufzeitvon) = @jahr
									union 
									select id from T_DOC_ASSIGN where ASSIGN_TYPE = @assigntype and ASSIGN_KEY_STR = zae.ZAEHLER_ID) as docs
									) + ')' AS Dokument,
							abgeschlossen,
							t_em_energie.name AS energietraegername,
							zae.DATUM_ENDE AS aktiv,
							T_EM_ENERGIE_EXTERNE_EINGABE.STATUS,
							zae.PIDX_UID
						FROM t_em_zaehler zae
						LEFT JOIN T_EM_ENERGIE_EXTERNE_EINGABE ON T_EM_ENERGIE_EXTERNE_EINGABE.zaehler_id = convert(NVARCHAR, zae.ZAEHLER_ID)
							AND T_EM_ENERGIE_EXTERNE_EINGABE.EBBID = zae.EBB_ID
							AND jahr = @jahr
						LEFT JOIN t_em_zaehler z ON zae.nachfolgezaehler = z.zaehler_id
						LEFT JOIN T_EM_TARIF_GRUPPE ON T_EM_TARIF_GRUPPE.tgru_id = zae.gruppe
						LEFT JOIN t_em_energie ON zae.energietraeger = t_em_energie.ent_id
						LEFT JOIN T_EM_LOOKUP look ON look.SHORT = T_EM_ENERGIE.EN_ART
							AND look.TYPE = 'en_art'
						WHERE zae.ebb_id = @ebbid
							AND (
								SUBSTRING(zae.datum_ende, 1, 4) >= @vorjahr 
								OR LEN(replace(replace(zae.DATUM_ENDE, CHAR(13), ''), CHAR(10), '')) = 0
								) and SUBSTRING(zae.DATUM_BEGINN, 1, 4) <= @jahr"
            End If

            ' Counts the ticked status boxes; the count decides whether the status conditions need
            ' a surrounding parenthesis.
            Dim cntStatus As Integer = 0
            If chkAbgeschlossen Then
                cntStatus += 1
            End If

            If chkBearbeitung Then
                cntStatus += 1
            End If


            If chkOffen Then
                cntStatus += 1
            End If
            ' With no box ticked, the entry-driven query gets "and 1 = 0" and returns no rows,
            ' while the meter-driven query gets no status filter at all.
            If cntStatus = 0 Then
                If abgeschlossen = 1 Then
                    sql &= " and 1 = 0" & vbCrLf
                End If

            Else
                ' Tracks whether a "(" has already been opened, so that later statuses append "or"
                ' instead of opening a second group.
                Dim klammerOffen As Boolean = False
                ' A single ticked status is appended as a plain "and". With several ticked, the
                ' first one opens "and (". For Offen plus Abgeschlossen the result is " and
                ' (status='Offen' or status='Abgeschlossen')".
                If chkOffen Then
                    If cntStatus = 1 Then
                        sql &= " and T_EM_ENERGIE_EXTERNE_EINGABE.status='Offen'" & vbCrLf
                    Else
                        sql &= " and (T_EM_ENERGIE_EXTERNE_EINGABE.status='Offen'" & vbCrLf
                        klammerOffen = True
                    End If

                End If

                ' Bearbeitung opens the group itself only when Offen did not. For Bearbeitung plus
                ' Abgeschlossen this gives " and (status='Bearbeitung' or
                ' status='Abgeschlossen')".
                If chkBearbeitung Then
                    If cntStatus = 1 Then
                        sql &= " and T_EM_ENERGIE_EXTERNE_EINGABE.status='Bearbeitung'" & vbCrLf
                    ElseIf klammerOffen = False Then
                        sql &= " and (T_EM_ENERGIE_EXTERNE_EINGABE.status='Bearbeitung'" & vbCrLf
                        klammerOffen = True
                    Else
                        sql &= "  or T_EM_ENERGIE_EXTERNE_EINGABE.status='Bearbeitung'" & vbCrLf
                    End If

                End If

                ' Abgeschlossen is handled last. When it is one of several ticked boxes, Offen or
                ' Bearbeitung has already opened the group, so appending "or" is enough.
                If chkAbgeschlossen Then
                    If cntStatus = 1 Then
                        sql &= " and T_EM_ENERGIE_EXTERNE_EINGABE.status='Abgeschlossen'" & vbCrLf
                    Else
                        sql &= " or T_EM_ENERGIE_EXTERNE_EINGABE.status='Abgeschlossen'" & vbCrLf
                    End If

                End If

                ' Closes the group opened above; it is opened exactly when more than one box is
                ' ticked.
                If cntStatus > 1 Then
                    sql &= ")" & vbCrLf
                End If

            End If
            ' Appended after every filter, so the ORDER BY always ends the statement.
            sql &= "  order by tarifgruppe" & vbCrLf

            ' Both query shapes get the same parameter set and each uses only its own
            ' placeholders. @vorjahr is jahr minus one, so "2023" gives "2022". A non-numeric jahr
            ' makes CInt throw, which ends in the message box and Nothing.
            Dim para() As DbParameter = {ds.GetNewParameter("@jahr", jahr),
                                         ds.GetNewParameter("@vorjahr", (CInt(jahr) - 1).ToString),
                                         ds.GetNewParameter("@ebbid", EBBID),
                                         ds.GetNewParameter("@assigntype", TORTERIO.BLL.Documents.DocumentAssignType.Zaehler),
                                          ds.GetNewParameter("@abgeschlossen", abgeschlossen)}
            Return ds.RunQuery(sql, para)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Brandschutzbücher " & ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Produces one row per meter and calendar year of its lifetime, joined with that year's entry,
    ''' the EBB's Bezugsgroessen flag and EBB/address data. Errors are not caught here and reach the
    ''' caller. sqlFilter is appended as extra AND text and must use only placeholders supplied in
    ''' sqlParameters.
    ''' </summary>
    Public Shared Function GetSearchProviderData(ds As XMLStructure.TORTERIODataSource, pnr As String, UserID As String, Optional sqlFilter As String = "", Optional sqlParameters As List(Of DbParameter) = Nothing) As DataTable

        Dim sql As String = ""
        sql &= "select distinct yr.jahr, zae.ZAEHLER_NAME,isnull(zae.zaehler_nr,'') + ' / ' +  isnull(zae.ZAEHLER_NAME,'') + ' / ' + isnull(z.zaehler_nr,'') as zaehler_NrNa," & vbCrLf
        sql &= "convert(nvarchar,zae.zaehler_id) as Zaehler_id,zae.EBB_ID," & vbCrLf
        sql &= "isnull(tarifgruppe,'') + ' (' + isnull(T_EM_ENERGIE.en_art,'') + '-' + isnull(look.LONG,'') + ')' as tarifgruppe,tgru_id" & vbCrLf
        ' The isnull defaults make a missing entry or missing Bezugsgroessen row read as
        ' abgeschlossen 0 instead of NULL.
        sql &= ",isnull(ein.abgeschlossen,0) abgeschlossen,t_em_energie.name as energietraegername,zae.DATUM_ENDE as aktiv,ein.Status,isnull(bez.abgeschlossen,0)as BezAbgeschlossen" & vbCrLf
        sql &= ",ebb.ebb_id,bezeichnung,ebb.STRASSE, ebb.adresse,ebb.gebbez,ebb.liegid" & vbCrLf
        ' SortDate is the last day of the row's year as text, for example '2023-12-31'.
        sql &= ",convert(nvarchar,yr.jahr) + '-' + '12-31' as SortDate,ebb.VERANTWORTLICH1,ebb.VERANTWORTLICH2,ebb.pnr1,ebb.pnr2" & vbCrLf
        sql &= "from t_em_zaehler zae" & vbCrLf
        ' Only 12-character dates count as valid. The begin year is the first four characters of
        ' DATUM_BEGINN, or NULL otherwise. The end year comes from DATUM_ENDE, or, when that is
        ' not 12 characters, from today plus five years via ToX14Date. Each row yielded by
        ' dbo.GenYears for these two years multiplies the meter row.
        sql &= "CROSS APPLY dbo.[GenYears](left(case when len(isnull(DATUM_BEGINN,'')) <> 12 then NULL else DATUM_BEGINN end ,4),left(case when len(isnull(DATUM_ENDE,'')) <> 12 then left(dbo.ToX14Date(DATEADD(year,5, GETDATE())) ,12) else DATUM_ENDE end ,4)) yr" & vbCrLf
        ' Joining on yr.jahr attaches to each generated year only the entry of that same year.
        sql &= "left join T_EM_ENERGIE_EXTERNE_EINGABE ein on ein.zaehler_id = convert(nvarchar,zae.ZAEHLER_ID) and ein.EBBID = zae.EBB_ID and ein.jahr=yr.jahr" & vbCrLf
        sql &= "left  join t_em_zaehler z on zae.nachfolgezaehler = z.zaehler_id" & vbCrLf
        sql &= "left join  T_EM_TARIF_GRUPPE on T_EM_TARIF_GRUPPE.tgru_id = zae.gruppe" & vbCrLf
        sql &= "left join t_em_energie on zae.energietraeger=t_em_energie.ent_id" & vbCrLf
        sql &= "left join T_EM_LOOKUP look on look.SHORT = T_EM_ENERGIE.EN_ART and look.TYPE='en_art'" & vbCrLf
        ' Bezugsgroessen are kept per EBB and year, so each meter-year row sees the flag of its
        ' EBB for that year.
        sql &= "left join T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN bez on zae.EBB_ID = bez.EBBID and bez.jahr = yr.jahr" & vbCrLf
        ' An inner join: meters whose EBB is not returned by the subquery are dropped, which is
        ' how the person filter below limits the meters.
        sql &= "inner join" & vbCrLf
        sql &= vbTab & "(" & vbCrLf
        sql &= vbTab & vbTab & "select ebb_id,bezeichnung,case when lieg.STRASSE = '**ND**' then '' else lieg.STRASSE end as STRASSE, " & vbCrLf
        sql &= vbTab & vbTab & "lieg.PLZ + ' /' + case when lieg.ORT ='**ND**' then '' else lieg.ORT end  as adresse,obj.BEZ as gebbez,lieg.liegid,T_EM_EBB.VERANTWORTLICH1,T_EM_EBB.VERANTWORTLICH2,T_EM_EBB.pnr1,T_EM_EBB.pnr2" & vbCrLf
        sql &= vbTab & vbTab & "from t_em_ebb" & vbCrLf
        sql &= vbTab & vbTab & "left join T_LIEGENSCHAFT lieg on lieg.LIEGID= T_EM_EBB.LIEGID" & vbCrLf
        sql &= vbTab & vbTab & "left join T_OBJEKT obj on obj.LIEGID = T_EM_EBB.LIEGID And obj.OBJID = T_EM_EBB.ObjID" & vbCrLf
        ' Lets the optional person filter start with "and". This WHERE belongs to the EBB
        ' subquery, not to the outer query.
        sql &= "where 1=1" & vbCrLf
        ' pnr and UserID are written into the SQL text with single quotes doubled. The bezeichnung
        ' and ausblenden conditions are only added together with pnr, so without pnr every EBB
        ' qualifies.
        If pnr <> String.Empty Then
            sql &= " and (((pnr1='" & pnr.Replace("'", "''") & "' or pnr2='" & pnr.Replace("'", "''") & "')" & vbCrLf
            If UserID <> String.Empty Then
                sql &= "or (externeUserID like '%" & UserID.Replace("'", "''") & ";%')" & vbCrLf
            End If
            sql &= ") and len(bezeichnung) > 0  and ausblenden<> 1)" & vbCrLf
        End If
        ' Closes the subquery and joins it to the meters on EBB_ID.
        sql &= vbTab & ") as ebb on zae.EBB_ID = ebb.EBB_ID" & vbCrLf
        ' Repeats the 12-character test, so meters with a missing or malformed DATUM_BEGINN
        ' produce no rows.
        sql &= "WHERE case when len(isnull(zae.DATUM_BEGINN,'')) <> 12 then NULL else zae.DATUM_BEGINN end is not null" & vbCrLf
        If sqlFilter <> "" Then

            sql &= " AND " & sqlFilter & vbCrLf
        End If
        sql &= "order by ebb.ebb_id,zaehler_id,tarifgruppe" & vbCrLf
        ' The query runs with a timeout value of 240. When sqlParameters is Nothing, the
        ' null-conditional passes Nothing instead of an array.
        Return ds.RunQueryTimeOut(sql, 240, sqlParameters?.ToArray())
    End Function
    ''' <summary>
    ''' Creates the yearly entry row that GetZaehlerByEBBID and GetSearchProviderData join on
    ''' zaehler_id, ebbid and jahr. It always starts with abgeschlossen 0. Duplicate handling is
    ''' left to the database.
    ''' </summary>
    Public Shared Function InsertEintrag(ds As XMLStructure.TORTERIODataSource, Art As ZaehlerArt, ZaehlerNr As String, EBBID As String, Jahr As String, GrpId As String) As Boolean
        Try
            Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "T_EM_ENERGIE_EXTERNE_EINGABE")
            iu.AddDataParameter("zaehler_id", ZaehlerNr)
            iu.AddDataParameter("ebbid", EBBID)
            iu.AddDataParameter("jahr", Jahr)
            iu.AddDataParameter("gruppe", GrpId)
            iu.AddDataParameter("abgeschlossen", 0)
            iu.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Updates one entry row identified by autoID. Which measurement columns are written depends on
    ''' Art; columns of other meter kinds are left unchanged. Any Art not matched below still
    ''' updates the shared fields.
    ''' </summary>
    Public Shared Function UpdateEintrag(ds As XMLStructure.TORTERIODataSource, autoID As Integer, Art As ZaehlerArt, ZaehlerNr As String, EBBID As String, Grp As String,
                                         energietraeger As String, mengeeinheit As String, verbrauchsstelle As String, ablesedatum As String, zaehlerstand As String,
                                         TankinhaltJahresmenge As String, Einkaufsmenge As String, KostenNetto As String,
                                         Zaehlerkonstante As String, EinfachTarif As String, WinterTag As String, WinterNacht As String, SommerTag As String, SommerNacht As String,
                                         Winter As String, Sommer As String, Tag As String, Nacht As String, Verbrauch As String, PreisDurchschnitt As String, Kanalverrechnung As String,
                                     Anmerkung As String, ByVal Lagerstand As String, ByVal Bemerkung As String, UserId As Integer, StatusBearbeitung As String) As Boolean
        Try
            Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "T_EM_ENERGIE_EXTERNE_EINGABE")
            ' Each branch writes only the columns that belong to that meter kind. Wasser and
            ' Motoren do not write Energietraeger, and Motoren does not write verbrauchsstelle
            ' either.
            If Art = ZaehlerArt.Fernwaerme Then
                iu.AddDataParameter("Energietraeger", energietraeger)
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("Zaehlerstand", zaehlerstand)
            ElseIf Art = ZaehlerArt.Erdgas Then
                iu.AddDataParameter("Energietraeger", energietraeger)
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("Zaehlerstand", zaehlerstand)
                iu.AddDataParameter("Zaehlerkonstante", Zaehlerkonstante)
            ElseIf Art = ZaehlerArt.Oel Then
                iu.AddDataParameter("Energietraeger", energietraeger)
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("tankinhaltjahresmenge", TankinhaltJahresmenge)
                iu.AddDataParameter("einkaufsmenge", Einkaufsmenge)
                iu.AddDataParameter("kostennetto", KostenNetto)
            ElseIf Art = ZaehlerArt.Holz Then
                iu.AddDataParameter("Energietraeger", energietraeger)
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("lagerstand", Lagerstand)
                iu.AddDataParameter("einkaufsmenge", Einkaufsmenge)
                iu.AddDataParameter("kostennetto", KostenNetto)
            ElseIf Art = ZaehlerArt.Strom Then
                iu.AddDataParameter("Energietraeger", energietraeger)
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("Zaehlerkonstante", Zaehlerkonstante)
                iu.AddDataParameter("einfachTarif", EinfachTarif)
                iu.AddDataParameter("wintertag", WinterTag)
                iu.AddDataParameter("winternacht", WinterNacht)
                iu.AddDataParameter("sommertag", SommerTag)
                iu.AddDataParameter("sommernacht", SommerNacht)
                iu.AddDataParameter("winter", Winter)
                iu.AddDataParameter("sommer", Sommer)
                iu.AddDataParameter("tag", Tag)
                iu.AddDataParameter("nacht", Nacht)
            ElseIf Art = ZaehlerArt.Wasser Then
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("verbrauchsstelle", verbrauchsstelle)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("Zaehlerstand", zaehlerstand)
                iu.AddDataParameter("Kanalverrechnung", Kanalverrechnung)
            ElseIf Art = ZaehlerArt.Motoren Then
                iu.AddDataParameter("Mengeneinheit", mengeeinheit)
                iu.AddDataParameter("Ablesedatum", ablesedatum)
                iu.AddDataParameter("Verbrauch", Verbrauch)
                iu.AddDataParameter("Preisdurchschnitt", PreisDurchschnitt)
            End If
            ' These fields are written for every Art.
            iu.AddDataParameter("Anmerkung", Anmerkung)
            iu.AddDataParameter("Bemerkung", Bemerkung)
            iu.AddDataParameter("Status", StatusBearbeitung)
            ' cruid and crdat are overwritten on each update, so they hold the last editor and
            ' time, not the creator.
            iu.AddDataParameter("cruid", UserId)
            iu.AddDataParameter("crdat", Now)
            iu.AddWhereParameter("autoid", autoID)
            iu.PerformUpdate()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the meter row plus its energy carrier name and unit. zaehler_id is compared as
    ''' nvarchar text, which is why ZaehlerID is passed as a string.
    ''' </summary>
    Public Shared Function GetZaehlerDaten(ds As XMLStructure.TORTERIODataSource, ZaehlerID As String, EBBID As String) As DataTable
        Try
            Dim sql As String = "select t_em_zaehler.*,T_EM_ENERGIE.NAME,T_EM_ENERGIE.EINHEIT from t_em_zaehler " & vbCrLf
            sql &= " left join t_em_energie on t_em_zaehler.ENERGIETRAEGER = T_EM_ENERGIE.ENT_ID " & vbCrLf
            sql &= " where convert(nvarchar,zaehler_id) =@zaehlerid and ebb_id= @ebbid" & vbCrLf
            Dim para() As DbParameter = {ds.GetNewParameter("@zaehlerid", ZaehlerID),
                                         ds.GetNewParameter("@ebbid", EBBID)}
            Return ds.RunQuery(sql, para)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deletes one entry row by autoid. The success message is shown whenever no exception occurs,
    ''' even if no row matched.
    ''' </summary>
    Public Shared Function DeleteZaehlerDatenByAutoid(ds As XMLStructure.TORTERIODataSource, Autoid As Integer) As Boolean
        Try
            Dim sql As String = "delete from T_EM_ENERGIE_EXTERNE_EINGABE where autoid=" & Autoid
            ds.ExcecuteNonQuery(sql)
            MsgBox("Löschen erfolgreich", MsgBoxStyle.Information)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Löschen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With abgeschlossen = 1 only acknowledged rows are returned. Any other value applies no flag
    ''' filter and returns every row of the EBB and year.
    ''' </summary>
    Public Shared Function GetBezugsgroessenByJahrEbbID(ds As XMLStructure.TORTERIODataSource, Jahr As String, EBBID As String, Optional abgeschlossen As Integer = 0) As DataTable
        Try
            Dim sql As String = "select * from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid=@ebbid and jahr=@jahr" & vbCrLf
            If abgeschlossen = 1 Then
                sql &= " and abgeschlossen = " & abgeschlossen & vbCrLf
            End If
            Dim para() As DbParameter = {ds.GetNewParameter("@ebbid", EBBID),
                                         ds.GetNewParameter("@jahr", Jahr)}
            Return ds.RunQuery(sql, para)
        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies every Bezugsgroessen row of FromJahr to ToJahr, stamped with the current time and
    ''' UID. abgeschlossen and Status are not copied. It returns False when the source year has no
    ''' rows. If the read fails, dt is Nothing, and the resulting exception is caught here and also
    ''' returns False.
    ''' </summary>
    Public Shared Function CopyBezugsgroessen(ds As XMLStructure.TORTERIODataSource, EBBID As String, FromJahr As String, ToJahr As String, UID As Integer) As Boolean
        Try

            ' Passing 0 reads all source rows, acknowledged or not.
            Dim dt As DataTable = GetBezugsgroessenByJahrEbbID(ds, FromJahr, EBBID, 0)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' A new manager per row, so each copied row becomes its own insert.
                    Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN")
                    iu.AddDataParameter("ebbid", EBBID)
                    iu.AddDataParameter("benennung", dr("benennung").ToString)
                    iu.AddDataParameter("abk", dr("abk").ToString)
                    iu.AddDataParameter("flaechenetto", dr("flaechenetto").ToString)
                    iu.AddDataParameter("flaechebrutto", dr("flaechebrutto").ToString)
                    iu.AddDataParameter("lichteRaumhoehe", dr("lichteRaumhoehe").ToString)
                    iu.AddDataParameter("lichteBruttoFlaeche", dr("lichteBruttoFlaeche").ToString)
                    iu.AddDataParameter("behBruttoVol", dr("behBruttoVol").ToString)
                    iu.AddDataParameter("jahr", ToJahr)
                    iu.AddDataParameter("crdat", Now)
                    iu.AddDataParameter("cruid", UID)
                    iu.PerformInsert()

                Next
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Kopieren der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts one Bezugsgroesse for an EBB and year; crdat and cruid record the creation.
    ''' </summary>
    Public Shared Function InsertBezugsgroesse(ds As XMLStructure.TORTERIODataSource, EBBID As String, Benennung As String, Abk As String, FlaecheNetto As String, FlaecheBrutto As String, lichteRaumhoehe As String, lichteBruttoFlaeche As String, behBruttoVol As String, UserID As Integer, jahr As String) As Boolean
        Try
            Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN")
            iu.AddDataParameter("EBBID", EBBID)
            iu.AddDataParameter("Benennung", Benennung)
            iu.AddDataParameter("abk", Abk)
            iu.AddDataParameter("flaechenetto", FlaecheNetto)
            iu.AddDataParameter("flaechebrutto", FlaecheBrutto)
            iu.AddDataParameter("lichteRaumhoehe", lichteRaumhoehe)
            iu.AddDataParameter("lichteBruttoFlaeche", lichteBruttoFlaeche)
            iu.AddDataParameter("behBruttoVol", behBruttoVol)
            iu.AddDataParameter("jahr", jahr)
            iu.AddDataParameter("crdat", Now)
            iu.AddDataParameter("cruid", UserID)
            iu.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sets the acknowledgement flag on every Bezugsgroessen row of the EBB and year. Value 1 also
    ''' sets Status 'Offen' and 0 clears it; any other value leaves Status unchanged. The statement
    ''' is sent through RunQuery and its result is ignored.
    ''' </summary>
    Public Shared Function SetBezugsgroessenQuittieren(ds As XMLStructure.TORTERIODataSource, Jahr As String, EBBID As String, abgeschlossen As Integer) As Boolean
        Try
            Dim sql As String = "update T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN set abgeschlossen=" & abgeschlossen & vbCrLf
            If abgeschlossen = 1 Then
                sql &= ",Status='Offen'" & vbCrLf
            ElseIf abgeschlossen = 0 Then
                sql &= ",Status=''" & vbCrLf
            End If
            sql &= " where jahr=@jahr and ebbid=@ebbid"
            Dim para() As DbParameter = {ds.GetNewParameter("@jahr", Jahr),
                                         ds.GetNewParameter("@ebbid", EBBID)}
            ds.RunQuery(sql, para)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Quittieren der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same acknowledgement rule as SetBezugsgroessenQuittieren, but for one meter's entry in one
    ''' year. The 'Offen' status set here is what the Offen filter in GetZaehlerByEBBID matches.
    ''' </summary>
    Public Shared Function UpdateEingabeQuittieren(ds As XMLStructure.TORTERIODataSource, ZaehlerID As String, EBBID As String, Jahr As String, abgeschlossen As Integer) As Boolean
        Try
            Dim sql As String = "update T_EM_ENERGIE_EXTERNE_EINGABE set abgeschlossen=" & abgeschlossen & vbCrLf
            If abgeschlossen = 1 Then
                sql &= ",Status='Offen'" & vbCrLf
            ElseIf abgeschlossen = 0 Then
                sql &= ",Status=''" & vbCrLf
            End If
            sql &= " where jahr=@jahr and ebbid=@ebbid and zaehler_id=@zaehlerid"
            Dim para() As DbParameter = {ds.GetNewParameter("@jahr", Jahr),
                                         ds.GetNewParameter("@ebbid", EBBID),
                                         ds.GetNewParameter("@zaehlerid", ZaehlerID)}
            ds.RunQuery(sql, para)
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Quittieren der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Inserts a contact and address record for an EBB. It stamps chdat and chuid, not the cr
    ''' columns used by the other inserts.
    ''' </summary>
    Public Shared Function InsertLiegInfo(ds As XMLStructure.TORTERIODataSource, EBBID As String, Wirtschaftskoerper As String, strasse As String, plz As String, ort As String, Telefon As String,
                                          email As String, Verantwortlicher1 As String, Tel1 As String, Verantwortlicher2 As String, Tel2 As String, UID As Integer) As Boolean
        Try
            Dim iu As New TORTERIO.BLL.InsertUpateManager(ds, "T_EM_ENERGIE_EXTERNE_EINGABE_LIEGINFO")
            iu.AddDataParameter("ebbid", EBBID)
            iu.AddDataParameter("wirtschaftskoerper", Wirtschaftskoerper)
            iu.AddDataParameter("strasse", strasse)
            iu.AddDataParameter("plz", plz)
            iu.AddDataParameter("ort", ort)
            iu.AddDataParameter("telefon", Telefon)
            iu.AddDataParameter("emailadresse", email)
            iu.AddDataParameter("verantwortlicher1", Verantwortlicher1)
            iu.AddDataParameter("verantwortlicher2", Verantwortlicher2)
            iu.AddDataParameter("tel1", Tel1)
            iu.AddDataParameter("tel2", Tel2)
            iu.AddDataParameter("chdat", Now)
            iu.AddDataParameter("chuid", UID)
            iu.PerformInsert()
            Return True
        Catch ex As Exception
            MsgBox("Fehler beim Einfügen der Daten." & ex.Message, MsgBoxStyle.Information)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads address fields of one Liegenschaft. Note that ds is the second argument here, unlike
    ''' in the other methods. The error message also includes the inner exception's text when there
    ''' is one.
    ''' </summary>
    Public Shared Function GetTLiegenschaftsDaten(tliegid As String, ds As XMLStructure.TORTERIODataSource) As DataTable
        Try
            Dim sql As String = "select wirtschaftskoerper,strasse,ort,plz,hausnr from t_liegenschaft where liegid=@liegid"
            Dim para() As DbParameter = {ds.GetNewParameter("@liegid", tliegid)}
            Return ds.RunQuery(sql, para)

        Catch ex As Exception
            MsgBox("Fehler beim Auslesen der Daten. " & ex.Message & " " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""))
            Return Nothing
        End Try
    End Function

End Class
