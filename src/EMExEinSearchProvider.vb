''' <summary>
''' Searches the energy management external-input data and turns the matching rows into a search
''' result. The constructor sets the names, the key columns and the search parameters. Search builds
''' a WHERE clause and its DbParameters from the parameters the caller passes in. It then loads rows
''' through Dblayer, with or without the current user's PNR and ID depending on two security
''' policies, and drops rows whose site the user may not read. Finally it gives each row an ItemID
''' and copies the rows into a result through AddResultColumns and DataToResult.
''' </summary>
Public Class EMExEinSearchProvider
    Inherits TORTERIO.Search.SearchProviderBase
    Shared Property Instance() As EMExEinSearchProvider
    ''' <summary>
    ''' Data source used twice in Search: it creates the DbParameters for the WHERE clause and it is
    ''' passed to Dblayer for the query itself.
    ''' </summary>
    Dim m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)
        MyBase.New()
        ' A new Guid is created for each instance, so two providers built over the same data
        ' source still get different Ids.
        Me.m_Id = Guid.NewGuid


        Me.m_ds = ds
        Me.m_Name = "EMExEinSearchProvider"
        Me.m_DisplayName = "Suchen im Energiemanagement Externe Eingabe"


        Me.m_Description = Me.m_DisplayName
        Me.m_PluginName = "EnergiemanagementExterneEingabe"
        Me.m_PluginIcon = My.Resources.PlugInIcon
        ' SortDate and ItemID must match the result columns of the same names added in
        ' AddResultColumns. ItemID is not read from the database; Search adds and fills it.
        Me.m_SortDateColumn = "SortDate"
        Me.m_ItemIDColumn = "ItemID"
        Me.m_ItemTitleColumn = "ZAEHLER_NAME" 'optional
        ' Parameters are built last, after every name field is set; the list is replaced, not
        ' appended, on each call.
        Me.AddParameters()
    End Sub
    Private Sub AddParameters()
        Me.m_Parameters = New List(Of TORTERIO.Search.ISearchParameter)
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("bezeichnung", "EBB-Bezeichnung", GetType(String), "", True))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("gebbez", "Gebäude", GetType(String), "", True))
        ' The trailing argument is SQL text that joins group, energy type and lookup text, so the
        ' group parameter can match any of the three parts.
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("tarifgruppe", "Zählergruppe", GetType(String), "", True, "(isnull(tarifgruppe,'') + ' (' + isnull(T_EM_ENERGIE.en_art,'') + '-' + isnull(look.LONG,'') + ')')"))
        ' Both year parameters point at yr.Jahr and differ only in name, label and the SQLOperand
        ' set below.
        Dim SPVonJahr As New TORTERIO.Search.SearchParameter("vonJahr", "von Jahr", GetType(String), TORTERIO.Search.ISearchParameter.Dataxs.Jahr, "Geben Sie ein Jahr oder $JAHR$ für das aktuelle Jahr, $VORJAHR$ für das vorherige Jahr, $NACHJAHR$ für das nächste Jahr ein", False, "yr.Jahr")
        Dim SPBisJahr As New TORTERIO.Search.SearchParameter("bisJahr", "bis Jahr", GetType(String), TORTERIO.Search.ISearchParameter.Dataxs.Jahr, "Geben Sie ein Jahr oder $JAHR$ für das aktuelle Jahr, $VORJAHR$ für das vorherige Jahr, $NACHJAHR$ für das nächste Jahr ein", False, "yr.Jahr")
        SPVonJahr.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.bgleich
        SPBisJahr.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.kgleich
        Me.m_Parameters.Add(SPVonJahr)
        Me.m_Parameters.Add(SPBisJahr)
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("zaehler_NrNa", "Zählernummer", GetType(String), "", True, "(isnull(zae.zaehler_nr,'') + ' / ' +  isnull(zae.ZAEHLER_NAME,'') + ' / ' + isnull(z.zaehler_nr,''))"))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("ZAEHLER_NAME", "Zählername", GetType(String), "", True, "zae.ZAEHLER_NAME"))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("energietraeger", "Energieträger", GetType(String), "", True, "t_em_energie.name"))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("pnr1", "1. Verwantwortlicher PNR", GetType(String), TORTERIO.Search.ISearchParameter.Dataxs.pnr, "Geben Sie eine PNR oder $PNR$ für die ausführende PNR ein", True))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("pnr2", "2. Verwantwortlicher PNR", GetType(String), TORTERIO.Search.ISearchParameter.Dataxs.pnr, "Geben Sie eine PNR oder $PNR$ für die ausführende PNR ein", True))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("VERANTWORTLICH1", "1. Verwantwortlicher", GetType(String), "", True))
        Me.m_Parameters.Add(New TORTERIO.Search.SearchParameter("VERANTWORTLICH2", "2. Verantwortlicher", GetType(String), "", True))

        ' Both completion flags wrap the column in isnull(...,0), so rows with no flag are treated
        ' as 0.
        Dim paramAbgeschlossen As New TORTERIO.Search.SearchParameter("abgeschlossen", "Dateneingabe Abgeschlossen", GetType(Boolean), Nothing, TORTERIO.SearchTypeEnum.checked, "isnull(ein.abgeschlossen,0)")
        Dim paramAbgeschlossenBez As New TORTERIO.Search.SearchParameter("BezAbgeschlossen", "Bezugsgrößen Abgeschlossen", GetType(Boolean), Nothing, TORTERIO.SearchTypeEnum.checked, "isnull(bez.abgeschlossen, 0)")
        paramAbgeschlossen.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.earr
        paramAbgeschlossenBez.SQLOperand = TORTERIO.Search.ISearchParameter.Operand.earr
        Me.m_Parameters.Add(paramAbgeschlossen)
        Me.m_Parameters.Add(paramAbgeschlossenBez)
    End Sub
    ''' <summary>
    ''' Returns Nothing when the user lacks read permission or when any step throws; the user sees
    ''' the exception message in a box. If the query returns Nothing, the caller gets an empty
    ''' SearchResult with no columns.
    ''' </summary>
    Public Overrides Function Search(ByVal Parameter As System.Collections.Generic.List(Of TORTERIO.Search.ISearchParameter)) As TORTERIO.Search.ISearchResultList
        Try
            Dim toReturn As New TORTERIO.Search.SearchResult
            Dim strSQLWhere As String = ""
            Dim metaSecurityPolicy As Secure.Interface.ISecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabe")
            If metaSecurityPolicy.AllowRead Then
                ' Second policy, for the data supplier role; only its GroupLevel is read, and only
                ' when the plugin's GroupLevel is above 100.
                Dim metaSecurityDataProvider As DRARALIOSecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy("EnergiemanagementExterneEingabeDatenlieferant")
                ' GetSQLWhere receives this factory to build DbParameter objects from m_ds. Item1
                ' of its result is the WHERE text, Item2 the parameters it names.
                Dim GetDBPram As Global.System.Func(Of String, Object, System.Data.Common.DbParameter) = (Function(name As String, value As Object) m_ds.GetNewParameter(name, value))
                ' Item2 must go to the query together with Item1, because the WHERE text names
                ' those parameters.
                Dim sqlWhere = Me.GetSQLWhere(Parameter, True, GetDBPram)
                strSQLWhere = sqlWhere.Item1
                Dim pnr As String = ""
                Dim userID As String = ""
                Dim allProjects As Boolean = False
                ' At group level 100 or below, pnr and userID stay empty and no per-site check runs.
                ' Above 100, a supplier level below 9999 passes the current user to the query. A
                ' supplier level of 9999 or more loads all rows and checks each site below.
                If metaSecurityPolicy.GroupLevel > 100 Then
                    If metaSecurityDataProvider.GroupLevel < 9999 Then
                        pnr = DRARALIOSecurityProvider.CurrentUser.PNR
                        userID = DRARALIOSecurityProvider.CurrentUser.ID
                    Else
                        allProjects = True
                    End If
                End If

                ' Empty pnr and userID mean no per-user restriction is passed. That holds both for
                ' group level 100 or below and for the all-projects case, where filtering happens
                ' row by row afterwards.
                Dim dt As DataTable = Dblayer.GetSearchProviderData(Me.m_ds, pnr, userID, strSQLWhere, sqlWhere.Item2)
                If dt IsNot Nothing Then


                    ' The ID column is added after the query and before the site filter, so every
                    ' row that survives the filter gets a value in the loop below.
                    dt.Columns.Add(Me.m_ItemIDColumn)
                    If allProjects Then
                        ' Rows to drop are collected first and removed in a second loop.
                        Dim deleteRows As New ArrayList
                        For Each row As DataRow In dt.Rows
                            Try
                                ' Each row is checked against the policy of its own site (LIEGID).
                                ' If the lookup throws, the row is removed as well.
                                Dim rp As Secure.Interface.ISecurityPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicyProjectDependend("EnergiemanagementExterneEingabe", row.Item("LIEGID").ToString)
                                If Not rp.AllowRead Then
                                    deleteRows.Add(row)
                                End If
                            Catch ex As Exception
                                deleteRows.Add(row)
                            End Try
                        Next
                        For Each row As DataRow In deleteRows 'Löschen erst nach der ersten Schleife, da das Entfernen von Zeilen die Aufzählung stört.
                            dt.Rows.Remove(row)

                        Next

                    End If


                    For Each row As DataRow In dt.Rows
                        ' For example, a meter text "123 / Pumpe / 45" in year 2021 gives the ID
                        ' "123 / Pumpe / 45-2021".
                        row.Item(Me.m_ItemIDColumn) = row("zaehler_NrNa").ToString & "-" & row("jahr")
                    Next


                    ' Columns must be defined on the result before DataToResult copies the rows
                    ' into it.
                    Me.AddResultColumns(toReturn)
                    Me.DataToResult(dt, toReturn)

                End If
                ' Reached only when read is allowed; without read permission control falls through
                ' to Return Nothing.
                Return toReturn
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Suchen nach Externen Eingaben." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' The column names match the row fields used in Search (zaehler_NrNa, jahr, liegid) and the
    ''' SortDate and ItemID names set in the constructor. A Nothing result is left untouched.
    ''' </summary>
    Public Sub AddResultColumns(ByRef result As TORTERIO.Search.SearchResult)
        If result IsNot Nothing Then
            Me.AddResultColumn(result, "ZAEHLER_NAME", "Zählername", GetType(String), True)
            Me.AddResultColumn(result, "zaehler_NrNa", "Zählernummer", GetType(String), True)
            Me.AddResultColumn(result, "tarifgruppe", "Tarifgruppe", GetType(String), True)
            Me.AddResultColumn(result, "energietraegername", "Energieträgername", GetType(String), True)
            Me.AddResultColumn(result, "BezAbgeschlossen", "Bezugsgrößen", GetType(String), True)
            Me.AddResultColumn(result, "jahr", "Jahr", GetType(String), True)
            Me.AddResultColumn(result, "EBB_ID", "EBB-ID", GetType(String), True)
            Me.AddResultColumn(result, "bezeichnung", "Bezeichnung", GetType(String), True)
            Me.AddResultColumn(result, "STRASSE", "Straße", GetType(String), True)

            Me.AddResultColumn(result, "adresse", "Adresse", GetType(String), True)
            Me.AddResultColumn(result, "gebbez", "Objektbezeichnung", GetType(String), True)
            Me.AddResultColumn(result, "liegid", "Lieg-ID", GetType(String), True)
            ' abgeschlossen is declared as Double here although the search parameter of that name
            ' is Boolean.
            Me.AddResultColumn(result, "abgeschlossen", "abgeschlossen", GetType(Double), False)
            Me.AddResultColumn(result, "SortDate", "SortDate", GetType(Date), False)

            ' Uses the field rather than the literal, so it stays in step with the column Search
            ' adds and fills.
            Me.AddResultColumn(result, Me.m_ItemIDColumn, Me.m_ItemIDColumn, GetType(String), False)
        End If
    End Sub
End Class
