' The data layer (src/Dblayer.vb) through the data-source stand-in on the sample database
' (stubs/SampleData.sql): each function's SQL as it runs, its branches and its rules.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Public Class DblayerTests
    ''' <summary>The values of one column, joined with ",".</summary>
    Private Shared Function Values(dt As DataTable, column As String) As String
        ' Keeps the DataTable's row order, so an expected string such as "4,8,3,1,5,2" also checks
        ' the query's ORDER BY. Convert.ToString turns a DBNull cell into an empty item instead of
        ' throwing.
        Return String.Join(",", dt.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(column))))
    End Function

    ''' <summary>The distinct values of one column, sorted and joined with ",".</summary>
    Private Shared Function DistinctSorted(dt As DataTable, column As String) As String
        ' Distinct removes repeated rows of one key before sorting, so callers that care about
        ' duplicates compare the row count separately. Ordinal order compares character by
        ' character. That matches numeric order only for IDs of equal length, as the three-digit
        ' meter IDs here are.
        Return String.Join(",", dt.Rows.Cast(Of DataRow)().Select(Function(r) Convert.ToString(r(column))).Distinct().OrderBy(Function(s) s, StringComparer.Ordinal))
    End Function

    Private Shared Function Query(ds As TORTERIODataSource, sql As String, ParamArray pars As Object()) As DataTable
        ' The Select overload with an index names the parameters by position: the first value
        ' becomes @p0, the second @p1, and so on. The SQL text must use those names in argument
        ' order.
        Dim p = pars.Select(Function(v, i) ds.GetNewParameter("@p" & i, v)).ToArray()
        Return ds.RunQuery(sql, p)
    End Function

    ' --- AddDocCat (the panel's start registers its document category) ---

    <Fact>
    Public Sub AddDocCat_CreatesCategoryAndItsWordsOnce()
        Dim ds = FreshDatabase()
        ' Called twice, so the second run finds the category and its words already there. A
        ' duplicate would show as a repeated wid, such as "10,10,20,20".
        GarlaRen.Dblayer.AddDocCat(ds)
        GarlaRen.Dblayer.AddDocCat(ds)
        Assert.Equal("EnergiemanagementExterneEingabe", ds.GetValue("select name from DOC_CATEGORY where categoryid = 1745"))
        Assert.Equal("10,20", Values(ds.RunQuery("select wid from DOC_WORD where categoryid = 1745 order by wid"), "wid"))
        Assert.Empty(Messages)
    End Sub

    ' --- GetEbbs (the building list by security level) ---

    <Fact>
    Public Sub GetEbbs_WithoutPnrListsNamedVisibleBuildingsWithAddress()
        Dim ds = FreshDatabase()
        Dim dt = GarlaRen.Dblayer.GetEbbs(ds)
        ' 6 is hidden, 7 has no name; ordered by name
        Assert.Equal("4,8,3,1,5,2", Values(dt, "ebb_id"))
        ' DataTable.Select takes a filter expression, not SQL. The (0) throws if building 5
        ' dropped out of the list, so the lookup itself checks that the building is listed.
        Dim sport = dt.Select("ebb_id = 5")(0)
        Assert.Equal("", sport("STRASSE"))                  ' '**ND**' shows as empty
        ' The address is built from postcode, " / " and place even when the street shows as empty.
        Assert.Equal("4020 / Musterstadt", sport("adresse"))
        Assert.Equal("Dreifachhalle", sport("gebbez"))
        Assert.Equal("100005", sport("liegid"))
        Assert.Equal("Hauptplatz", dt.Select("ebb_id = 1")(0)("STRASSE"))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' The empty user ID picks the two-argument overload, so both overloads are covered. The
    ''' expected lists keep the name order of the unrestricted list, where 4 comes before 3 and 1.
    ''' </summary>
    <Theory>
    <InlineData("0004711", "", "3,1")>
    <InlineData("0004711", "7", "4,3,1")>
    Public Sub GetEbbs_PnrAndUserIdLimitToOwnBuildings(pnr As String, userId As String, expected As String)
        Dim ds = FreshDatabase()
        ' pnr1/pnr2 = PNR (1, 3; 6 is hidden); with the user ID also 4 ('7;' in externeUserID)
        Dim dt = If(userId = "", GarlaRen.Dblayer.GetEbbs(ds, pnr), GarlaRen.Dblayer.GetEbbs(ds, pnr, userId))
        Assert.Equal(expected, Values(dt, "ebb_id"))
        Assert.Empty(Messages)
    End Sub

    ' --- GetUserNameByUserID ("changed by") ---

    <Fact>
    Public Sub GetUserNameByUserID_NameOrReplacementText()
        Dim ds = FreshDatabase()
        Const missing = "Person in RKV-View nicht mehr vorhanden"
        ' User 7 exists. 99 has no person and DBNull has no ID at all; both must come back as the
        ' caller's replacement text, not as an empty string or an exception.
        Assert.Equal("Muster Max", GarlaRen.Dblayer.GetUserNameByUserID(ds, 7, missing))
        Assert.Equal(missing, GarlaRen.Dblayer.GetUserNameByUserID(ds, 99, missing))
        Assert.Equal(missing, GarlaRen.Dblayer.GetUserNameByUserID(ds, DBNull.Value, missing))
        ' as the grids hand it over: the cruid cell of an entry
        Dim cruid = ds.RunQuery("select cruid from T_EM_ENERGIE_EXTERNE_EINGABE where zaehler_id = '201' and jahr = '2025'").Rows(0)("cruid")
        ' The cell value is passed as the data source returns it, not converted to an Integer
        ' first.
        Assert.Equal("Berger Eva", GarlaRen.Dblayer.GetUserNameByUserID(ds, cruid, missing))
        Assert.Empty(Messages)
    End Sub

    ' --- GetZaehlerByEBBID (the panel's meter list, the readout's acknowledged list) ---

    <Theory>
    <InlineData("2025", "101,102,103,104,105")>
    <InlineData("2021", "101,102,103,104,106")>
    Public Sub GetZaehlerByEBBID_MetersActiveInTheYear(jahr As String, expected As String)
        Dim ds = FreshDatabase()
        ' 106 ended 2020 (listed the year after), 105 began 2024, 104 ended mid-2024
        Dim dt = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 1, "100001", jahr)
        ' Comparing the distinct IDs and then the row count catches a join that repeats a meter,
        ' for example once per document or per entry. Five IDs must come with exactly five rows.
        Assert.Equal(expected, DistinctSorted(dt, "Zaehler_id"))
        Assert.Equal(expected.Split(","c).Length, dt.Rows.Count)   ' one row per meter
        ' The tariff column of the meter list carries the tariff name with its group in
        ' parentheses; meter 101 checks the exact text.
        Assert.Equal("Fernwärme (W-Wärme)", dt.Select("Zaehler_id = '101'")(0)("tarifgruppe"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub GetZaehlerByEBBID_DocumentCountOfTheYearPlusAssignments()
        Dim ds = FreshDatabase()
        ' 101: one invoice per year; 102: an invoice of 2025 and an assignment (any year)
        Dim y2025 = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 1, "100001", "2025")
        Assert.Equal("Dokument hinzufügen (1)", y2025.Select("Zaehler_id = '101'")(0)("Dokument"))
        Assert.Equal("Dokument hinzufügen (2)", y2025.Select("Zaehler_id = '102'")(0)("Dokument"))
        Assert.Equal("Dokument hinzufügen (0)", y2025.Select("Zaehler_id = '103'")(0)("Dokument"))
        ' For 2024 the 2025 invoice of meter 102 drops out, but its assignment still counts
        ' because assignments count in any year. That gives 0 + 1 = "(1)" here, against 1 + 1 =
        ' "(2)" above. Meter 101's one invoice per year keeps "(1)" in both years.
        Dim y2024 = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 1, "100001", "2024")
        Assert.Equal("Dokument hinzufügen (1)", y2024.Select("Zaehler_id = '101'")(0)("Dokument"))
        Assert.Equal("Dokument hinzufügen (1)", y2024.Select("Zaehler_id = '102'")(0)("Dokument"))
        ' a new assignment counts at once
        Query(ds, "insert into T_DOC_ASSIGN (id, ASSIGN_TYPE, ASSIGN_KEY_STR) values (@p0, @p1, @p2)", 9002, 2, "103")
        Query(ds, "insert into T_DOC_ASSIGN (id, ASSIGN_TYPE, ASSIGN_KEY_STR) values (@p0, @p1, @p2)", 9003, 1, "103")   ' EM type: not a meter's
        Dim after = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 1, "100001", "2025")
        ' Only the ASSIGN_TYPE 2 row counts for a meter, so 103 goes from 0 to 1, not to 2. The
        ' count is read again on each call.
        Assert.Equal("Dokument hinzufügen (1)", after.Select("Zaehler_id = '103'")(0)("Dokument"))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>The acknowledged entries (abgeschlossen 1) of the Mittelschule in 2025 by the
    ''' status boxes: 301 Abgeschlossen, 302 Bearbeitung, 303 Offen (added here); entries of
    ''' other buildings and years with those states must not come in.</summary>
    <Theory>
    <InlineData(False, False, False, "")>
    <InlineData(False, True, False, "303")>
    <InlineData(False, False, True, "302")>
    <InlineData(True, False, False, "301")>
    <InlineData(True, False, True, "301,302")>
    <InlineData(True, True, True, "301,302,303")>
    Public Sub GetZaehlerByEBBID_AcknowledgedByStatusBoxes(abgeschlossen As Boolean, offen As Boolean, bearbeitung As Boolean, expected As String)
        Dim ds = FreshDatabase()
        ' This row and the next share meter, building, year and group; they differ in status and
        ' flag. The cases therefore show that the acknowledged flag, not the status text alone,
        ' decides whether a row can come in.
        Query(ds, "insert into T_EM_ENERGIE_EXTERNE_EINGABE (zaehler_id, ebbid, jahr, gruppe, status, abgeschlossen) values (@p0, @p1, @p2, @p3, @p4, @p5)",
              "303", 3, "2025", "10", "Offen", True)
        ' an open (not acknowledged) entry in Bearbeitung stays out
        Query(ds, "insert into T_EM_ENERGIE_EXTERNE_EINGABE (zaehler_id, ebbid, jahr, gruppe, status, abgeschlossen) values (@p0, @p1, @p2, @p3, @p4, @p5)",
              "303", 3, "2025", "10", "Bearbeitung", False)
        ' The 1 after the year asks for the acknowledged list, and the three Booleans follow in
        ' the order abgeschlossen, offen, bearbeitung. With all three false the expected result is
        ' empty: no box ticked means no rows, not every row.
        Dim dt = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 3, "100003", "2025", 1, abgeschlossen, offen, bearbeitung)
        Assert.Equal(expected, DistinctSorted(dt, "Zaehler_id"))
        ' Other buildings hold acknowledged entries in these states, and every returned row must
        ' still belong to building 3.
        Assert.True(dt.Rows.Cast(Of DataRow)().All(Function(r) CInt(r("EBB_ID")) = 3))
        Assert.Empty(Messages)
    End Sub

    ' --- GetSearchProviderData (the search provider's rows) ---

    <Fact>
    Public Sub GetSearchProviderData_OneRowPerMeterAndYearOfItsLifetime()
        Dim ds = FreshDatabase()
        ' An empty PNR and user ID put no user limit on the rows.
        Dim dt = GarlaRen.Dblayer.GetSearchProviderData(ds, "", "")
        ' Gives, per meter, the sorted distinct years it has rows for. An unknown or dropped meter
        ' gives an empty list.
        Dim years = Function(id As String) dt.Select("Zaehler_id = '" & id & "'").Select(Function(r) CInt(r("jahr"))).Distinct().OrderBy(Function(y) y).ToList()
        ' open meters run to five years ahead, ended ones to their end year
        Assert.Equal(Enumerable.Range(2015, Now.Year + 5 - 2015 + 1).ToList(), years("101"))
        Assert.Equal(Enumerable.Range(2005, 16).ToList(), years("106"))
        Assert.Equal(Enumerable.Range(2010, 15).ToList(), years("104"))
        ' 202's start is not 12 characters: left out
        Assert.Empty(years("202"))
        ' Meter 601 is not listed; it exists only in the test below, which inserts it into its own
        ' database.
        Assert.Equal("101,102,103,104,105,106,201,301,302,303,401,402,501,801", DistinctSorted(dt, "Zaehler_id"))
        ' entry and reference-size flags and the building columns of a row
        Dim r2024 = dt.Select("Zaehler_id = '101' and jahr = 2024")(0)
        ' The 2024 row has an acknowledged entry and acknowledged reference sizes, so it carries
        ' both flags as 1. SortDate is the last day of the row's year, as text.
        Assert.Equal(1, CInt(r2024("abgeschlossen")))
        Assert.Equal(1, CInt(r2024("BezAbgeschlossen")))
        Assert.Equal("Rathaus Musterstadt", r2024("bezeichnung"))
        Assert.Equal("2024-12-31", r2024("SortDate"))
        Dim r2023 = dt.Select("Zaehler_id = '101' and jahr = 2023")(0)
        ' A year with no acknowledged entry still yields a row for the meter, with flag 0 and a
        ' null status, so the year lists above do not depend on entries.
        Assert.Equal(0, CInt(r2023("abgeschlossen")))
        Assert.Equal(DBNull.Value, r2023("Status"))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>A WHERE filter as the search framework builds it (its parameters named @spN),
    ''' without and with the user's PNR and ID; with either, the hidden building 6 (meter 601,
    ''' the user's PNR) is left out.</summary>
    <Theory>
    <InlineData("", "", "102,303,402,501,601")>
    <InlineData("0004711", "", "102,303")>
    <InlineData("0004711", "7", "102,303,402")>
    Public Sub GetSearchProviderData_FilterAndUserLimitRows(pnr As String, userId As String, expected As String)
        Dim ds = FreshDatabase()
        ' Meter 601 is placed in hidden building 6 with an open end. It passes the year and name
        ' filter, so only the user limit can drop it.
        ds.ExcecuteNonQuery("insert into T_EM_ZAEHLER (ZAEHLER_ID, ZAEHLER_NR, ZAEHLER_NAME, EBB_ID, gruppe, energietraeger, TARIF_ID, ZAEHL_JA, DATUM_BEGINN, DATUM_ENDE) values (601, 'ST-6001', 'Strom Lager', 6, 10, 3, 3, 'J', '201501010000', '')")
        ' The parameters follow the framework's @spN naming. The filter text uses the aliases yr
        ' and t_em_energie, so GetSearchProviderData's SQL must expose those aliases for the
        ' filter to run.
        Dim pars As New List(Of DbParameter) From {ds.GetNewParameter("@sp0", "2025"), ds.GetNewParameter("@sp1", "2025"), ds.GetNewParameter("@sp2", "%Strom%")}
        Dim dt = GarlaRen.Dblayer.GetSearchProviderData(ds, pnr, userId, "yr.Jahr >= @sp0 AND yr.Jahr <= @sp1 AND t_em_energie.name LIKE @sp2", pars)
        Assert.Equal(expected, DistinctSorted(dt, "Zaehler_id"))
        ' With the year range narrowed to a single year, each listed meter must appear in exactly
        ' one row.
        Assert.Equal(expected.Split(","c).Length, dt.Rows.Count)
        Assert.Empty(Messages)
    End Sub

    ' --- Entries of a meter (FEingabe) ---

    <Fact>
    Public Sub InsertEintrag_AddsOpenEntryOfTheYear()
        Dim ds = FreshDatabase()
        ' After the kind come meter, building, year and group, all as strings; True reports
        ' success.
        Assert.True(GarlaRen.Dblayer.InsertEintrag(ds, GarlaRen.ZaehlerArt.Erdgas, "105", "1", "2025", "2"))
        Dim dt = ds.RunQuery("select zaehler_id, ebbid, jahr, gruppe, abgeschlossen, status from T_EM_ENERGIE_EXTERNE_EINGABE where zaehler_id = '105'")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(1, CInt(dt.Rows(0)("ebbid")))
        Assert.Equal("2025", dt.Rows(0)("jahr"))
        Assert.Equal("2", dt.Rows(0)("gruppe"))
        ' A new entry starts as not acknowledged.
        Assert.False(CBool(dt.Rows(0)("abgeschlossen")))
        ' the panel's meter list sees it
        Dim meters = GarlaRen.Dblayer.GetZaehlerByEBBID(ds, 1, "100001", "2025")
        ' The panel's list reads the flag from the new entry, so 105 must show as open for that
        ' year.
        Assert.False(CBool(meters.Select("Zaehler_id = '105'")(0)("abgeschlossen")))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>
    ''' All kind-specific columns of the entry table. The test below expects each one either written
    ''' or left null, so a kind column missing from this list goes unchecked.
    ''' </summary>
    Private Shared ReadOnly KindColumns As String() = {"energietraeger", "mengeneinheit", "verbrauchsstelle", "ablesedatum", "zaehlerstand", "zaehlerkonstante",
        "tankinhaltjahresmenge", "einkaufsmenge", "kostennetto", "lagerstand", "einfachtarif", "wintertag", "winternacht", "sommertag", "sommernacht",
        "winter", "sommer", "tag", "nacht", "verbrauch", "preisdurchschnitt", "kanalverrechnung"}

    ''' <summary>UpdateEintrag writes the columns of the meter kind (each value into its own
    ''' column) and always Anmerkung, Bemerkung, Status and the user; nothing else.</summary>
    <Theory>
    <InlineData(GarlaRen.ZaehlerArt.Fernwaerme, "energietraeger,mengeneinheit,verbrauchsstelle,ablesedatum,zaehlerstand")>
    <InlineData(GarlaRen.ZaehlerArt.Erdgas, "energietraeger,mengeneinheit,verbrauchsstelle,ablesedatum,zaehlerstand,zaehlerkonstante")>
    <InlineData(GarlaRen.ZaehlerArt.Oel, "energietraeger,mengeneinheit,verbrauchsstelle,ablesedatum,tankinhaltjahresmenge,einkaufsmenge,kostennetto")>
    <InlineData(GarlaRen.ZaehlerArt.Strom, "energietraeger,mengeneinheit,verbrauchsstelle,ablesedatum,zaehlerkonstante,einfachtarif,wintertag,winternacht,sommertag,sommernacht,winter,sommer,tag,nacht")>
    <InlineData(GarlaRen.ZaehlerArt.Wasser, "mengeneinheit,verbrauchsstelle,ablesedatum,zaehlerstand,kanalverrechnung")>
    <InlineData(GarlaRen.ZaehlerArt.Holz, "energietraeger,mengeneinheit,verbrauchsstelle,ablesedatum,einkaufsmenge,kostennetto,lagerstand")>
    <InlineData(GarlaRen.ZaehlerArt.Motoren, "mengeneinheit,ablesedatum,verbrauch,preisdurchschnitt")>
    Public Sub UpdateEintrag_WritesTheColumnsOfTheMeterKind(kind As GarlaRen.ZaehlerArt, written As String)
        Dim ds = FreshDatabase()
        ' Inserting first gives UpdateEintrag a row whose kind columns are all still null, so any
        ' value found afterwards was written by the update.
        Assert.True(GarlaRen.Dblayer.InsertEintrag(ds, kind, "105", "1", "2026", "2"))
        ' Takes the highest autoid as the row just inserted.
        Dim autoid = CInt(ds.GetValue("select max(autoid) from T_EM_ENERGIE_EXTERNE_EINGABE"))
        ' every value names its column; the date as FEingabe hands it over (German ToString)
        Dim ablesedatum = New Date(2026, 12, 31).ToString()
        ' Each text argument equals the name of the column it belongs in, so a swapped argument
        ' shows up as the wrong name in that column. 8 is the user and "Bearbeitung" the status;
        ' the empty string after the building is not checked.
        Assert.True(GarlaRen.Dblayer.UpdateEintrag(ds, autoid, kind, "105", "1", "", "energietraeger", "mengeneinheit", "verbrauchsstelle", ablesedatum, "zaehlerstand",
            "tankinhaltjahresmenge", "einkaufsmenge", "kostennetto", "zaehlerkonstante", "einfachtarif", "wintertag", "winternacht", "sommertag", "sommernacht",
            "winter", "sommer", "tag", "nacht", "verbrauch", "preisdurchschnitt", "kanalverrechnung", "anmerkung", "lagerstand", "bemerkung", 8, "Bearbeitung"))
        Dim row = ds.RunQuery("select * from T_EM_ENERGIE_EXTERNE_EINGABE where autoid = " & autoid).Rows(0)
        Dim expected = written.Split(","c)
        For Each column In KindColumns
            If Not expected.Contains(column) Then
                ' Columns outside the kind must stay null. The message names the column that was
                ' written anyway.
                Assert.True(IsDBNull(row(column)), column & " must not be written")
            ElseIf column = "ablesedatum" Then
                ' The date goes in as text and must come back as the same Date, so the parsing has
                ' to match the culture of the ToString above.
                Assert.Equal(New Date(2026, 12, 31), row(column))
            Else
                Assert.Equal(column, Convert.ToString(row(column)))
            End If
        Next
        Assert.Equal("anmerkung", row("anmerkung"))
        Assert.Equal("bemerkung", row("bemerkung"))
        Assert.Equal("Bearbeitung", row("status"))
        ' The user argument lands in cruid, and crdat gets today's date.
        Assert.Equal(8, CInt(row("cruid")))
        Assert.Equal(Now.Date, CDate(row("crdat")).Date)
        ' the key columns and the other entries stay
        Assert.Equal("105", row("zaehler_id"))
        Assert.Equal("2026", row("jahr"))
        ' The seeded Bearbeitung entry of meter 102 is still counted once: the update touched only
        ' its own autoid.
        Assert.Equal(1L, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE where status = 'Bearbeitung' and zaehler_id = '102'"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub GetZaehlerDaten_MeterOfTheBuildingWithItsEnergyCarrier()
        Dim ds = FreshDatabase()
        ' The lookup needs both meter and building to match. Meter 102 with building 1 gives one
        ' row joined with its energy carrier's name and unit; with building 2 it gives none.
        Dim dt = GarlaRen.Dblayer.GetZaehlerDaten(ds, "102", "1")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("ST-2001", dt.Rows(0)("ZAEHLER_NR"))
        Assert.Equal("Strom", dt.Rows(0)("NAME"))
        Assert.Equal("kWh", dt.Rows(0)("EINHEIT"))
        Assert.Equal(0, GarlaRen.Dblayer.GetZaehlerDaten(ds, "102", "2").Rows.Count)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub DeleteZaehlerDatenByAutoid_DeletesTheRowAndReportsSuccess()
        Dim ds = FreshDatabase()
        ' The entry of meter 103 for 2025 is found by its key columns; its autoid is then the only
        ' input to the delete.
        Dim autoid = CInt(ds.GetValue("select autoid from T_EM_ENERGIE_EXTERNE_EINGABE where zaehler_id = '103' and jahr = '2025'"))
        Dim before = CLng(ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE"))
        Assert.True(GarlaRen.Dblayer.DeleteZaehlerDatenByAutoid(ds, autoid))
        Assert.Equal(0L, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE where autoid = " & autoid))
        ' Exactly one row fewer in the whole table shows that no other row was deleted with it.
        Assert.Equal(before - 1, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE"))
        ' Unlike the other functions tested here, the delete reports its success as a message.
        Assert.Equal({"Löschen erfolgreich"}, Messages)
    End Sub

    ''' <summary>1 acknowledges the meter's entries of the year (status back to Offen), 0
    ''' revokes it (status emptied); other meters and years stay.</summary>
    <Theory>
    <InlineData("102", 1, True, "Offen")>
    <InlineData("101", 0, False, "")>
    Public Sub UpdateEingabeQuittieren_SetsFlagAndStatusOfMeterAndYear(zaehlerId As String, abgeschlossen As Integer, flag As Boolean, status As String)
        Dim ds = FreshDatabase()
        ' Snapshot of every row outside the chosen meter and year, ordered by autoid so it can be
        ' compared item by item after the call.
        Dim others = ds.RunQuery("select autoid, status, abgeschlossen from T_EM_ENERGIE_EXTERNE_EINGABE where not (zaehler_id = @p0 and jahr = '2025') order by autoid", {ds.GetNewParameter("@p0", zaehlerId)})
        Assert.True(GarlaRen.Dblayer.UpdateEingabeQuittieren(ds, zaehlerId, "1", "2025", abgeschlossen))
        Dim rows = Query(ds, "select status, abgeschlossen from T_EM_ENERGIE_EXTERNE_EINGABE where zaehler_id = @p0 and jahr = '2025'", zaehlerId)
        ' Guards the loop below, which would pass without checking anything if there were no rows.
        Assert.NotEmpty(rows.Rows)
        For Each r As DataRow In rows.Rows
            Assert.Equal(flag, CBool(r("abgeschlossen")))
            Assert.Equal(status, r("status"))
        Next
        Dim after = Query(ds, "select autoid, status, abgeschlossen from T_EM_ENERGIE_EXTERNE_EINGABE where not (zaehler_id = @p0 and jahr = '2025') order by autoid", zaehlerId)
        ' The status and flag lists are joined into one string, so a change in either, or a lost
        ' row, breaks the equality.
        Assert.Equal(Values(others, "status") & "|" & Values(others, "abgeschlossen"), Values(after, "status") & "|" & Values(after, "abgeschlossen"))
        Assert.Empty(Messages)
    End Sub

    ' --- Reference sizes (the panel, the readout, FBezug) ---

    <Fact>
    Public Sub GetBezugsgroessenByJahrEbbID_AllOfTheYearOrOnlyAcknowledged()
        Dim ds = FreshDatabase()
        ' Without the fourth argument, every reference size of the year is listed; with 1, only
        ' acknowledged ones. Building 1 has none acknowledged in 2025 but two in 2024.
        Assert.Equal("Hauptgebäude,Zubau", Values(GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", "1"), "benennung"))
        Assert.Equal(0, GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", "1", 1).Rows.Count)
        Assert.Equal(2, GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2024", "1", 1).Rows.Count)
        Assert.Equal("Schulgebäude", Values(GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", "3", 1), "benennung"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub CopyBezugsgroessen_CopiesLastYearsRowsOrReturnsFalse()
        Dim ds = FreshDatabase()
        ' Mittelschule 2025 (acknowledged) to 2026: a new, not acknowledged row by the user
        Assert.True(GarlaRen.Dblayer.CopyBezugsgroessen(ds, "3", "2025", "2026", 7))
        Dim dt = GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2026", "3")
        Assert.Equal(1, dt.Rows.Count)
        Dim r = dt.Rows(0)
        ' Numbers are stored as the texts entered, German separators included, and the copy
        ' carries them over unchanged. Reading them as numbers would change "3,4" or "10.370,00".
        Assert.Equal("Schulgebäude|SG|2.610|3.050|3|3,4|10.370,00",
                     String.Join("|", {"benennung", "abk", "flaechenetto", "flaechebrutto", "lichteRaumhoehe", "lichteBruttoFlaeche", "behBruttoVol"}.Select(Function(c) r(c))))
        Assert.Equal(7, CInt(r("cruid")))
        ' The copied flag may be null or False; both count as not acknowledged, which the
        ' acknowledged-only query on the next line confirms.
        Assert.False(Not IsDBNull(r("abgeschlossen")) AndAlso CBool(r("abgeschlossen")))
        Assert.Equal(0, GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2026", "3", 1).Rows.Count)
        ' Sporthalle has none in 2025: False, nothing written
        Dim count = CLng(ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN"))
        Assert.False(GarlaRen.Dblayer.CopyBezugsgroessen(ds, "5", "2025", "2026", 7))
        Assert.Equal(count, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub InsertBezugsgroesse_AddsRowOfTheYear()
        Dim ds = FreshDatabase()
        ' The texts follow the order of the columns checked below, from benennung to behBruttoVol,
        ' then the user and the year. Area and volume arrive as the formatted texts a form would
        ' hold.
        Assert.True(GarlaRen.Dblayer.InsertBezugsgroesse(ds, "5", "Halle", "HA", "1.200", "1.350", "8,5", "9", "12.150,00", 7, "2025"))
        Dim dt = GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", "5")
        Assert.Equal(1, dt.Rows.Count)
        Dim r = dt.Rows(0)
        Assert.Equal("Halle|HA|1.200|1.350|8,5|9|12.150,00",
                     String.Join("|", {"benennung", "abk", "flaechenetto", "flaechebrutto", "lichteRaumhoehe", "lichteBruttoFlaeche", "behBruttoVol"}.Select(Function(c) r(c))))
        Assert.Equal(7, CInt(r("cruid")))
        Assert.Equal(Now.Date, CDate(r("crdat")).Date)
        Assert.Empty(Messages)
    End Sub

    ''' <summary>1 acknowledges the building's reference sizes of the year (status Offen), 0
    ''' revokes it (status emptied); other years and buildings stay.</summary>
    <Theory>
    <InlineData("1", 1, True, "Offen")>
    <InlineData("3", 0, False, "")>
    Public Sub SetBezugsgroessenQuittieren_SetsFlagAndStatusOfTheYear(ebbId As String, abgeschlossen As Integer, flag As Boolean, status As String)
        Dim ds = FreshDatabase()
        ' || joins status and flag into one text per row, ordered by autoid, so a changed state
        ' anywhere outside the chosen building and year changes the string.
        Const otherSql = "select status || '/' || abgeschlossen as s from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where not (ebbid = @p0 and jahr = '2025') order by autoid"
        ' another building's reference sizes of the year acknowledged, so that both ways show a change there
        Query(ds, "update T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN set status = @p0, abgeschlossen = @p1 where ebbid = 4", "Offen", True)
        Dim others = Values(Query(ds, otherSql, ebbId), "s")
        Assert.True(GarlaRen.Dblayer.SetBezugsgroessenQuittieren(ds, "2025", ebbId, abgeschlossen))
        Dim dt = GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", ebbId)
        Assert.NotEmpty(dt.Rows)
        For Each r As DataRow In dt.Rows
            Assert.Equal(flag, CBool(r("abgeschlossen")))
            Assert.Equal(status, r("status"))
        Next
        ' After acknowledging, the acknowledged-only query must see all of the year's rows; after
        ' revoking, none.
        Assert.Equal(If(flag, dt.Rows.Count, 0), GarlaRen.Dblayer.GetBezugsgroessenByJahrEbbID(ds, "2025", ebbId, 1).Rows.Count)
        Assert.Equal(others, Values(Query(ds, otherSql, ebbId), "s"))
        Assert.Empty(Messages)
    End Sub

    ' --- Liegenschaft data (address; FLiegInfo) ---

    <Fact>
    Public Sub GetTLiegenschaftsDaten_AddressOfTheLiegenschaft()
        Dim ds = FreshDatabase()
        ' Here the Liegenschaft ID comes first and the data source second, unlike the other
        ' functions.
        Dim dt = GarlaRen.Dblayer.GetTLiegenschaftsDaten("100004", ds)
        Assert.Equal(1, dt.Rows.Count)
        Dim r = dt.Rows(0)
        Assert.Equal("Stadtgemeinde Musterstadt - Bauhof|Industriestraße|40|4021|Musterstadt-Süd",
                     String.Join("|", {"wirtschaftskoerper", "strasse", "hausnr", "plz", "ort"}.Select(Function(c) r(c))))
        ' An unknown ID gives an empty table, not Nothing and not a message.
        Assert.Equal(0, GarlaRen.Dblayer.GetTLiegenschaftsDaten("199999", ds).Rows.Count)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub InsertLiegInfo_StoresEachFieldInItsColumn()
        Dim ds = FreshDatabase()
        ' Every argument is a distinct text, so the joined row below shows any argument written
        ' into the wrong column; 7 is the user.
        Assert.True(GarlaRen.Dblayer.InsertLiegInfo(ds, "8", "WK", "Str", "PLZ", "Ort", "Tel", "Mail", "V1", "T1", "V2", "T2", 7))
        Dim dt = ds.RunQuery("select * from T_EM_ENERGIE_EXTERNE_EINGABE_LIEGINFO")
        Assert.Equal(1, dt.Rows.Count)
        Dim r = dt.Rows(0)
        Assert.Equal("8|WK|Str|PLZ|Ort|Tel|Mail|V1|T1|V2|T2|7",
                     String.Join("|", {"ebbid", "wirtschaftskoerper", "strasse", "plz", "ort", "telefon", "emailadresse", "verantwortlicher1", "tel1", "verantwortlicher2", "tel2", "chuid"}.Select(Function(c) r(c))))
        ' The insert sets the change date to today; it is not passed in.
        Assert.Equal(Now.Date, CDate(r("chdat")).Date)
        Assert.Empty(Messages)
    End Sub
End Class
