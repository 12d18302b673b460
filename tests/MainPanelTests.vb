' The main panel's jobs, through the panel as the host stand-in loads it.
Imports System.Reflection
Imports TORTERIO
Imports TORTERIO.RKVView.CommonUIControls
Imports TORTERIO.XMLStructure

''' <summary>
''' Drives the energy-accounting main panel through its visible controls and checks lists, texts,
''' colours and saved rows against a sample database. Each test starts with FreshDatabase and sets
''' any HostSettings policy values or rows before ShowPanel, because start-up reads them. It then
''' acts through controls, through private members read by name and through protected handlers
''' called with Invoke, and closes the panel's form at the end. Results are read from formatted grid
''' cells, so German number formatting (dot for thousands, comma for decimals) is part of every
''' expectation. Shown texts are checked through Messages, dialog answers are set with Answer or
''' OnDialog, and Pump lets timers run before timer-dependent asserts.
''' </summary>
Public Class MainPanelTests
    ' The panel presets last year; the sample entries are of that year and the one before.
    Private Shared ReadOnly LastYear As Integer = Now.Year - 1

    ' ---------------------------------------------------------------- start

    <Fact>
    Public Sub Start_ListsBuildingsAndPresetsLastYear()
        ' Each test rebuilds the sample data first, so changes made by other tests, such as
        ' deleted meters or acknowledged rows, are not seen here.
        FreshDatabase()
        Dim panel = ShowPanel()
        ' Level 100 (host.settings): every shown building, by name; 6 is hidden, 7 has no name.
        Assert.Equal({"4", "8", "3", "1", "5", "2"}, Column(Grid(panel, "dgEbb"), "colEbbID"))
        ' The counter label shows the grid's row count, which is 6 for the buildings listed above.
        Assert.Equal("Anzahl: 6", Find(Of Label)(panel, "lbFilter").Text)
        Assert.Equal("Suchtext hier eingeben...", Find(Of TextBox)(panel, "txtFilter").Text)
        ' NumericUpDown.Value is Decimal, hence the CDec on the expected year.
        Assert.Equal(CDec(LastYear), Find(Of NumericUpDown)(panel, "tbJahr").Value)
        Assert.True(Find(Of CheckBox)(panel, "chkFilterVerantwortlicher").Visible)
        ' At level 100 these four context-menu items are enabled; the level-200 theory below
        ' expects the same four disabled.
        For Each item In {"cmnuUser", "cmnuOrdner", "cmnuVerantw", "cmnudokumente"}
            Assert.True(Member(Of ToolStripMenuItem)(panel, item).Enabled, item)
        Next
        ' Single fails if panTop holds no header or more than one, so this also checks that
        ' exactly one was added.
        Dim header = Find(Of Panel)(panel, "panTop").Controls.OfType(Of ucHeader)().Single()
        Assert.Equal("Energiebuchhaltung Datenbekanntgabe", header.Title)
        Assert.True(header.ShowReports)
        For Each button In {"cmdCopy", "cmdCalc", "cmdAdd", "cmdBezugQuittieren", "cmdDatenEingabe"}
            Assert.True(Find(Of Button)(panel, button).Enabled, button)
        Next
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>Above level 100: with the supplier policy below 9999 the buildings of the
    ''' user's PNR (1, 3) or ID (4: externeUserID '7;'); at 9999 every building whose
    ''' Liegenschaft policy allows reading (a policy that cannot be read allows nothing).</summary>
    <Theory>
    <InlineData("500", "", "False", "4,3,1")>
    <InlineData("9999", "100001,100004", "False", "8,3,5,2")>
    <InlineData("9999", "100001,100004", "unlesbar", "8,3,5,2")>
    Public Sub Start_AboveLevel100_ListsBuildingsBySupplierPolicy(supplierLevel As String, unreadable As String, readRight As String, expected As String)
        FreshDatabase()
        ' A group level of 200 puts the user above level 100; the supplier level set next then
        ' decides which buildings are listed.
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.GroupLevel") = "200"
        HostSettings.Values("Policy.EnergiemanagementExterneEingabeDatenlieferant.GroupLevel") = supplierLevel
        ' Each listed Liegenschaft id gets its own AllowRead value. "unlesbar" is no boolean, yet
        ' it expects the same list as "False", so an unreadable value hides the building just like
        ' a denial.
        For Each liegId In unreadable.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
            HostSettings.Values("Policy.EnergiemanagementExterneEingabe@" & liegId & ".AllowRead") = readRight
        Next
        Dim panel = ShowPanel()
        Assert.Equal(expected.Split(","c), Column(Grid(panel, "dgEbb"), "colEbbID"))
        ' Above level 100 the "only mine" check box is hidden and the four menu items are
        ' disabled, the reverse of the level-100 start.
        Assert.False(Find(Of CheckBox)(panel, "chkFilterVerantwortlicher").Visible)
        For Each item In {"cmnuUser", "cmnuOrdner", "cmnuVerantw", "cmnudokumente"}
            Assert.False(Member(Of ToolStripMenuItem)(panel, item).Enabled, item)
        Next
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Start_WithoutWriteRight_ReferenceSizeButtonsOff()
        FreshDatabase()
        ' Only write access is denied. The four reference-size buttons go off, while data entry
        ' follows a different policy (see the next theory).
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.AllowWrite") = "False"
        Dim panel = ShowPanel()
        For Each button In {"cmdCopy", "cmdCalc", "cmdAdd", "cmdBezugQuittieren"}
            Assert.False(Find(Of Button)(panel, button).Enabled, button)
        Next
        Assert.True(Find(Of Button)(panel, "cmdDatenEingabe").Enabled)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>Data entry is off only above level 100 with the acknowledgement-reset policy
    ''' at 9999 or more.</summary>
    <Theory>
    <InlineData("200", "9999", False)>
    <InlineData("200", "100", True)>
    <InlineData("100", "9999", True)>
    Public Sub Start_DataEntryButton_FollowsAcknowledgementResetPolicy(level As String, resetLevel As String, enabled As Boolean)
        FreshDatabase()
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.GroupLevel") = level
        HostSettings.Values("Policy.EnergiemanagementExterneEingabeDatenlieferant.GroupLevel") = "500"
        ' Traced cases: level 200 with reset 9999 turns data entry off; with reset 100 it stays
        ' on; level 100 leaves it on even with reset 9999.
        HostSettings.Values("Policy.EnergiemanagementExterneEingabeQuittierungAufheben.GroupLevel") = resetLevel
        Dim panel = ShowPanel()
        Assert.Equal(enabled, Find(Of Button)(panel, "cmdDatenEingabe").Enabled)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>Before 30 October the first start creates last year's process event and the
    ''' second finds it; from 30 October on no event is created.</summary>
    <Fact>
    Public Sub Start_CreatesLastYearsPmEventOnceAndOnlyBeforeOctober30()
        Dim ds = FreshDatabase()
        ' Two separate starts; the second must find the event the first created, not add another.
        For i = 1 To 2
            ShowPanel().ParentForm.Close()
        Next
        Dim count = ds.RunQuery("select id from PM_EVENT where plugin = @p and jahr = @j",
                                {ds.GetNewParameter("@p", "EnergiemanagementExterneEingabe"), ds.GetNewParameter("@j", LastYear)}).Rows.Count
        ' The expectation compares against midnight at the start of 30 October. On 15 October one
        ' row is expected, and on 2 November none. Any time later on 30 October itself already
        ' counts as none.
        Assert.Equal(If(Now <= New Date(Now.Year, 10, 30), 1, 0), count)
        Assert.Empty(Messages)
    End Sub

    ' ---------------------------------------------------------------- filter box

    <Fact>
    Public Sub Filter_TypingFiltersEveryTextColumnAndSelectsSingleMatch()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim dgEbb = Grid(panel, "dgEbb")
        Dim lbFilter = Find(Of Label)(panel, "lbFilter")
        ' "Schul" is in the names of 3 and 2, in their building names (gebbez) and in the street of 2.
        TypeFilter(panel, "Schul")
        Assert.Equal({"3", "2"}, Column(dgEbb, "colEbbID"))
        Assert.Equal("Anzahl: 2", lbFilter.Text)
        ' A street only: the single match is selected and its Liegenschaft tab loaded.
        TypeFilter(panel, "Hauptplatz")
        Assert.Equal({"1"}, Column(dgEbb, "colEbbID"))
        Assert.Equal("Anzahl: 1", lbFilter.Text)
        ' With exactly one match the row is selected without a click, which is what loads the
        ' Liegenschaft fields checked next.
        Assert.True(dgEbb.Rows(0).Selected)
        Assert.Equal("Stadtgemeinde Musterstadt - Rathaus", Find(Of TextBox)(panel, "tbWirtschaftskoerper").Text)
        ' No match.
        TypeFilter(panel, "Hallenbad")
        Assert.Empty(Column(dgEbb, "colEbbID"))
        Assert.Equal("Anzahl: 0", lbFilter.Text)
        ' 600 ms spans more than two 250 ms timer ticks, so a search the timer still runs happens
        ' before Messages is checked.
        Pump(600)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>A numeric text also compares the number columns (the EBB-ID), with a comma
    ''' as decimal separator: "8,0" is in no text column, but is EBB 8.</summary>
    <Fact>
    Public Sub Filter_NumericTextMatchesNumberColumns()
        FreshDatabase()
        Dim panel = ShowPanel()
        ' Read with a decimal comma, "8,0" is the number 8. It matches EBB-ID 8 and no other row,
        ' since no text column contains "8,0".
        TypeFilter(panel, "8,0")
        Assert.Equal({"8"}, Column(Grid(panel, "dgEbb"), "colEbbID"))
        Assert.Equal("Anzahl: 1", Find(Of Label)(panel, "lbFilter").Text)
        Pump(600)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>After a key the timer (every 250 ms) searches once the typing pauses.</summary>
    <Fact>
    Public Sub Filter_SearchesFromTimerAfterTypingPause()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim lbFilter = Find(Of Label)(panel, "lbFilter")
        TypeFilter(panel, "Schul")
        ' The text change has filtered already; the label is cleared so that only a search
        ' from the timer can write it again.
        lbFilter.Text = ""
        ' Waits past the typing pause and at least two timer ticks, so the timer has searched and
        ' rewritten the cleared label.
        Pump(700)
        Assert.Equal("Anzahl: 2", lbFilter.Text)
        Assert.Equal({"3", "2"}, Column(Grid(panel, "dgEbb"), "colEbbID"))
        ' After the timer's search the last key time is Nothing again; it is read as DateTime?
        ' through the private member.
        Assert.Null(Member(Of DateTime?)(panel, "m_lastKeytime"))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Filter_PlaceholderIsNoFilterAndComesBackOnLeavingEmptyBox()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim txtFilter = Find(Of TextBox)(panel, "txtFilter")
        Dim dgEbb = Grid(panel, "dgEbb")
        ' Focusing the box removes the placeholder, which the empty Text on the next line
        ' confirms.
        panel.ParentForm.ActiveControl = txtFilter
        Assert.Equal("", txtFilter.Text)
        ' Setting Text without a key event filters at once, so the row count changes right away.
        txtFilter.Text = "Schul"
        Assert.Equal(2, dgEbb.Rows.Count)
        txtFilter.Text = ""
        Assert.Equal(6, dgEbb.Rows.Count)
        ' Leaving the box while it is empty puts the placeholder back.
        panel.ParentForm.ActiveControl = dgEbb
        Assert.Equal("Suchtext hier eingeben...", txtFilter.Text)
        ' Even after the timer has had time to run, the placeholder is not used as a search text:
        ' all 6 rows remain.
        Pump(600)
        Assert.Equal(6, dgEbb.Rows.Count)
        Assert.Equal("Anzahl: 6", Find(Of Label)(panel, "lbFilter").Text)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Theory>
    <InlineData("Rat'haus")>
    <InlineData("#1")>
    Public Sub Filter_RefusesApostropheAndHashWithMessage(text As String)
        FreshDatabase()
        Dim panel = ShowPanel()
        ' Either character leads to the refusal. Contains is used because the text is looked for
        ' among all gathered messages.
        TypeFilter(panel, text)
        Pump(600)
        Assert.Contains("Suchfeld darf keine Sonderzeichen beinhalten!", Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Magnifier_ReloadsBuildingsFromDatabase()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        ' Building 6 is unhidden only in the database after the panel has loaded, so only the
        ' magnifier's reload can show it.
        Exec(ds, "update T_EM_EBB set ausblenden = 0 where ebb_id = @id", "@id", 6)
        ' OnClick is protected, so it is raised by name through Invoke.
        Invoke(Find(Of PictureBox)(panel, "picFilter"), "OnClick", EventArgs.Empty)
        ' The reloaded list puts 6 first and the counter rises from 6 to 7.
        Assert.Equal({"6", "4", "8", "3", "1", "5", "2"}, Column(Grid(panel, "dgEbb"), "colEbbID"))
        Assert.Equal("Anzahl: 7", Find(Of Label)(panel, "lbFilter").Text)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- only mine

    <Fact>
    Public Sub OnlyMine_ListsBuildingsWithCurrentUsersPnr()
        Dim ds = FreshDatabase()
        ' 1 and 3 have the user's PNR as pnr1; 5 gets it as pnr2.
        Exec(ds, "update T_EM_EBB set pnr2 = @pnr where ebb_id = 5", "@pnr", "0004711")
        Dim panel = ShowPanel()
        Dim chk = Find(Of CheckBox)(panel, "chkFilterVerantwortlicher")
        ' Checking the box lists buildings whose pnr1 or pnr2 is the user's PNR; unchecking brings
        ' back all 6.
        chk.Checked = True
        Assert.Equal({"3", "1", "5"}, Column(Grid(panel, "dgEbb"), "colEbbID"))
        Assert.Equal("Anzahl: 3", Find(Of Label)(panel, "lbFilter").Text)
        chk.Checked = False
        Assert.Equal(6, Grid(panel, "dgEbb").Rows.Count)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- select a building

    <Fact>
    Public Sub SelectBuilding_ShowsLiegenschaftMetersReferenceSizesAndReports()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)

        ' Liegenschaft: master address (one unique link), persons and phones from the
        ' directory, the department's e-mail.
        Assert.Equal({"Stadtgemeinde Musterstadt - Rathaus", "Hauptplatz 1", "4020", "Musterstadt", "0732 7070-0", "gebaeudeverwaltung@musterstadt.at",
                      "Muster Max", "0732 7070 / 1234", "Berger Eva", "0732 7070 / 2345"}, LiegTexts(panel))

        ' Meters of last year: 106 ended before, 104 ended in the year before (inactive).
        Dim dgZaehler = Grid(panel, "dgZaehler")
        Assert.Equal({"104", "105", "101", "102", "103"}, Column(dgZaehler, "colZaehlerID"))
        Assert.Equal({"Inaktiv", "Aktiv", "Aktiv", "Aktiv", "Aktiv"}, Column(dgZaehler, "colAktiv"))
        ' Lights: closed green; open (102, 103) and without entry (105, NULL) red.
        Assert.Equal({"green", "red", "green", "red", "red"}, Lights(dgZaehler))
        ' Red, because 102, 103 and 105 are not closed.
        Assert.Equal(Color.Red, Find(Of Panel)(panel, "panelAbgeschlossenZ").BackColor)

        ' Reference sizes with the SUMME row (texts with German separators summed).
        Dim dgBez = Grid(panel, "dgBezugsgroessen")
        Assert.Equal({"Hauptgebäude", "Zubau", "SUMME:"}, Column(dgBez, "colBenennung"))
        ' SUMME follows the two area rows, so it is row 2.
        Dim summe = dgBez.Rows(2)
        ' Traced: 8390 / 2650 ≈ 3.166 gives colLichteBruttoFlaeche 3,17, and 90 % of it, ≈ 2.849,
        ' gives colLichteHoehe 2,85.
        Assert.Equal({"2.230,00", "2.650,00", "2,85", "3,17", "8.390,00"},
                     {"colBehNetto", "colBehbrutto", "colLichteHoehe", "colLichteBruttoFlaeche", "colBehVol"}.Select(Function(c) CStr(summe.Cells(c).FormattedValue)))
        Assert.Equal(Color.Red, Find(Of Panel)(panel, "PanelAbgeschlossenB").BackColor)

        ' Consumption report: E 2023-2025, a thin red row, W 2023-2025.
        Dim dgReport = Grid(panel, "dgReport")
        Assert.Equal({"E", "E", "E", "", "W", "W", "W"}, Column(dgReport, "colEnArt"))
        ' The separator row between energy kinds is kept 5 pixels high and coloured red.
        Assert.Equal(5, dgReport.Rows(3).Height)
        Assert.Equal(Color.Red, dgReport.Rows(3).DefaultCellStyle.BackColor)
        Dim e2023 = dgReport.Rows(0), e2024 = dgReport.Rows(1), w2023 = dgReport.Rows(4)
        ' 131200 / 128400 ≈ 1.0218, so 2,18 is the percent by which 2024 exceeds 2023; 29520 /
        ' 28250 ≈ 1.045 gives 4,50 in the same way.
        Assert.Equal("2,18", CStr(e2024.Cells("colAgmeh").FormattedValue))   ' 131200 / 128400
        Assert.Equal("4,50", CStr(e2024.Cells("colAgmeh2").FormattedValue))  ' 29520 / 28250
        Assert.Equal("", CStr(w2023.Cells("colAgmeh").FormattedValue))       ' no deviation across kinds
        Assert.Equal("0,220016", CStr(e2023.Cells("colKosten").FormattedValue))
        Assert.Equal("3350", CStr(e2023.Cells("colHGT").FormattedValue))
        Assert.Equal("2400", CStr(e2023.Cells("colM2").FormattedValue))
        Assert.Equal("2650", CStr(e2024.Cells("colM2").FormattedValue))      ' area from 2024-07
        Assert.Equal("53,50", CStr(e2023.Cells("colKZ").FormattedValue))     ' 128400 / 2400
        ' 53,50 / 3350 × 1000 ≈ 15.970, shown as 15,97.
        Assert.Equal("15,97", CStr(e2023.Cells("colKZK").FormattedValue))    ' / 3350 * 1000
        Assert.Equal("128.400,00", CStr(e2023.Cells("colSgmeh").FormattedValue))

        ' EKZ report: the same for the Rathaus.
        Dim dgEkz = Grid(panel, "dgReportEKZ")
        Assert.Equal({"E", "E", "E", "", "W", "W", "W"}, Column(dgEkz, "colEnArt"))
        Assert.Equal(5, dgEkz.Rows(3).Height)
        Assert.Equal("2,18", CStr(dgEkz.Rows(1).Cells("colAgmeh").FormattedValue))
        Assert.Equal("15,97", CStr(dgEkz.Rows(0).Cells("colKZK").FormattedValue))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The own address unless exactly one unique link; a person without PNR or
    ''' without directory entry; dwv1/dwv2 override; a department without e-mail.</summary>
    <Theory>
    <InlineData(8, "Stadtgemeinde Musterstadt - Kindergarten", "Sonnenweg 3", "kiga@musterstadt.at", "Huber Anna", "0732 7070-601", "", "")>
    <InlineData(3, "Mittelschule Nord", "Nordstraße 12", "gebaeudeverwaltung@musterstadt.at", "Muster Max", "0732 7070 / 1234", "Gruber Franz", "0732 7070 / 3456")>
    <InlineData(4, "Bauhof", "Industriestraße 40", "bauhof@musterstadt.at", "Lang Peter", "", "", "")>
    <InlineData(2, "Volksschule Am Bach", "Schulgasse 5", "vs-bach@musterstadt.at", "Berger Eva", "0664 1234567", "Weber Karl (Schulwart)", "0664 7654321")>
    Public Sub SelectBuilding_AddressAndContactRules(ebbId As Integer, name As String, street As String, email As String, person1 As String, tel1 As String, person2 As String, tel2 As String)
        FreshDatabase()
        Dim panel = ShowPanel()
        ' Another building is selected first (2 when the target is 1), so every field must be
        ' rewritten by the target's selection and stale texts would fail.
        SelectBuilding(panel, If(ebbId = 1, 2, 1))
        SelectBuilding(panel, ebbId)
        Dim t = LiegTexts(panel)
        ' Only name, street, e-mail and both persons with phones are compared; postcode, place and
        ' phone (t(2) to t(4)) are left out.
        Assert.Equal({name, street, email, person1, tel1, person2, tel2}, {t(0), t(1), t(5), t(6), t(7), t(8), t(9)})
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The second person's name and phone are the selected building's: a person
    ''' without directory number has no phone, an unknown PNR gives neither.</summary>
    <Fact>
    Public Sub SelectBuilding_SecondPersonNotFromThePreviousBuilding()
        Dim ds = FreshDatabase()
        ' Building 3's second person becomes 0004714, expected as "Lang Peter" without phone; 5
        ' gets 0009999, expected to give neither name nor phone.
        Exec(ds, "update T_EM_EBB set pnr2 = @p where ebb_id = 3", "@p", "0004714")
        Exec(ds, "update T_EM_EBB set pnr2 = @p where ebb_id = 5", "@p", "0009999")
        Dim panel = ShowPanel()
        ' Each entry holds the building, the expected second name and its phone. Selecting 1 first
        ' fills "Berger Eva" and a phone, so a value kept over would show.
        For Each expected In {({3, "Lang Peter", ""}), ({5, "", ""})}
            SelectBuilding(panel, 1)
            SelectBuilding(panel, CInt(expected(0)))
            Dim t = LiegTexts(panel)
            Assert.Equal({CStr(expected(1)), CStr(expected(2))}, {t(8), t(9)})
        Next
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>Without write right the reference-size buttons stay off for every building.</summary>
    <Fact>
    Public Sub SelectBuilding_WithoutWriteRight_KeepsReferenceSizeButtonsOff()
        FreshDatabase()
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.AllowWrite") = "False"
        Dim panel = ShowPanel()
        ' Selecting a building re-evaluates the buttons, and without write right they must stay
        ' off.
        SelectBuilding(panel, 1)
        For Each button In {"cmdCopy", "cmdCalc", "cmdAdd", "cmdBezugQuittieren"}
            Assert.False(Find(Of Button)(panel, button).Enabled, button)
        Next
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The SUMME row sums the numeric texts (German separators) and skips others;
    ''' the mean storey height is volume / gross area, the room height 90 % of it. The light
    ''' is green only when every row is closed (NULL is not closed).</summary>
    <Fact>
    Public Sub ReferenceSizes_SummeRowAndClosedLight()
        Dim ds = FreshDatabase()
        ' Row A is numeric throughout and closed (1). In row B, "1.000" is 1000 with a thousands
        ' dot, "k. A." is no number, and abgeschlossen is NULL.
        For Each r In {({"A", "100,5", "200", "600", "1"}), ({"B", "1.000", "300", "k. A.", Nothing})}
            ds.ExcecuteNonQuery("insert into T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN (ebbid, jahr, benennung, flaechenetto, flaechebrutto, behBruttoVol, abgeschlossen) values (8, @j, @b, @n, @br, @v, @a)",
                {ds.GetNewParameter("@j", CStr(LastYear)), ds.GetNewParameter("@b", r(0)), ds.GetNewParameter("@n", r(1)), ds.GetNewParameter("@br", r(2)),
                 ds.GetNewParameter("@v", r(3)), ds.GetNewParameter("@a", r(4))})
        Next
        Dim panel = ShowPanel()
        SelectBuilding(panel, 8)
        Dim dgBez = Grid(panel, "dgBezugsgroessen")
        Dim summe = dgBez.Rows(2)
        Assert.Equal("SUMME:", summe.Cells("colBenennung").Value)
        ' Traced: net 100,5 + 1000 = 1100,50; gross 200 + 300 = 500; volume 600 with "k. A."
        ' skipped. 600 / 500 = 1,20 for colLichteBruttoFlaeche, and 90 % of that, 1,08, for
        ' colLichteHoehe.
        Assert.Equal({"1.100,50", "500,00", "1,08", "1,20", "600,00"},
                     {"colBehNetto", "colBehbrutto", "colLichteHoehe", "colLichteBruttoFlaeche", "colBehVol"}.Select(Function(c) CStr(summe.Cells(c).FormattedValue)))
        ' Red because row B's NULL does not count as closed.
        Assert.Equal(Color.Red, Find(Of Panel)(panel, "PanelAbgeschlossenB").BackColor)
        Exec(ds, "update T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN set abgeschlossen = 1 where ebbid = @id", "@id", 8)
        ' Switching away and back makes the panel reload the rows closed just above.
        SelectBuilding(panel, 1)
        SelectBuilding(panel, 8)
        Assert.Equal(Color.Green, Find(Of Panel)(panel, "PanelAbgeschlossenB").BackColor)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The meters' panel is green only when there are meters and every one is
    ''' closed.</summary>
    <Theory>
    <InlineData(2, False, "Green")>
    <InlineData(1, False, "Red")>
    <InlineData(8, True, "Red")>
    Public Sub Meters_PanelGreenOnlyWhenEveryMeterClosed(ebbId As Integer, withoutMeters As Boolean, colour As String)
        Dim ds = FreshDatabase()
        ' For building 8 all meters are removed; the expected red shows that an empty list does
        ' not turn the panel green.
        If withoutMeters Then Exec(ds, "delete from T_EM_ZAEHLER where EBB_ID = @id", "@id", ebbId)
        Dim panel = ShowPanel()
        ' Another building first, so the colour must come from the target's own load.
        SelectBuilding(panel, If(ebbId = 1, 2, 1))
        SelectBuilding(panel, ebbId)
        Assert.Equal(Color.FromName(colour), Find(Of Panel)(panel, "panelAbgeschlossenZ").BackColor)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>Water rows (no indicators) show 0,00 as KZ and KZK, not the row before's; a
    ''' year without quantity before a year with one stops neither report.</summary>
    <Fact>
    Public Sub Reports_WaterRowsWithoutQuantityKeepTheirOwnFigures()
        Dim ds = FreshDatabase()
        For Each view In {"Q_SU_VB", "Q_SU_VB_EKZ"}
            ' Both views get water meter 103: 2024 without quantity (NULL GMEH) and 2025 with
            ' 1200.
            ds.ExcecuteNonQuery("insert into " & view & " (EBB_ID, ZAEHLER_ID, JAHR, GMEH, GMKO, GMKONETTO, Tage, T) values (1, 103, 2024, NULL, 500, 420, 366, 1), (1, 103, 2025, 1200, 2400, 2000, 365, 1)")
        Next
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        For Each report In {"dgReport", "dgReportEKZ"}
            Dim dg = Grid(panel, report)
            ' The WA rows follow a second separator at row 7, so they sit at rows 8 and 9.
            Assert.Equal({"E", "E", "E", "", "W", "W", "W", "", "WA", "WA"}, Column(dg, "colEnArt"))
            ' Row 8 is the quantityless WA year; it must show 0,00, not the KZ and KZK of the W
            ' row above.
            Assert.Equal({"0,00", "0,00"}, {CStr(dg.Rows(8).Cells("colKZ").FormattedValue), CStr(dg.Rows(8).Cells("colKZK").FormattedValue)})
            ' A value in row 9 shows that the year after the quantityless one is still computed.
            Assert.Equal("3420", CStr(dg.Rows(9).Cells("colHGT").FormattedValue))
        Next
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>A year without costs cannot be computed: the report says so.</summary>
    <Fact>
    Public Sub Reports_ErrorWhileComputingIsShown()
        Dim ds = FreshDatabase()
        ' Removing the 2024 cost of meter 102 makes the report fail; only the start of the message
        ' text is fixed.
        ds.ExcecuteNonQuery("update Q_SU_VB set GMKO = NULL where ZAEHLER_ID = 102 and JAHR = 2024")
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Assert.Contains(Messages, Function(m) m.StartsWith("Fehler beim Verbrauchsreport"))
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The EKZ report leaves out sub-meters (ZAEHL_JA 'N'): the Mittelschule's
    ''' electricity sub-meter gives no E rows.</summary>
    <Fact>
    Public Sub EkzReport_LeavesOutSubMeters()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 3)
        ' Only the water meter remains for building 3, so there is a single kind and no separator
        ' row.
        Assert.Equal({"W", "W"}, Column(Grid(panel, "dgReportEKZ"), "colEnArt"))
        Assert.Equal({"2024", "2025"}, Column(Grid(panel, "dgReportEKZ"), "colJahr"))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- year

    <Fact>
    Public Sub YearChange_ReloadsMetersAndReferenceSizes()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ' Changing the spinner reloads meters and reference sizes for the currently selected
        ' building.
        Find(Of NumericUpDown)(panel, "tbJahr").Value = LastYear - 1
        Dim dgZaehler = Grid(panel, "dgZaehler")
        Assert.Equal({"104", "105", "101", "102", "103"}, Column(dgZaehler, "colZaehlerID"))
        Assert.Equal({"Aktiv", "Aktiv", "Aktiv", "Aktiv", "Aktiv"}, Column(dgZaehler, "colAktiv"))
        Assert.Equal({"red", "red", "green", "green", "red"}, Lights(dgZaehler))
        ' The year before's reference sizes are acknowledged: green, no adding or copying.
        Assert.Equal({"Hauptgebäude", "Zubau", "SUMME:"}, Column(Grid(panel, "dgBezugsgroessen"), "colBenennung"))
        Assert.Equal(Color.Green, Find(Of Panel)(panel, "PanelAbgeschlossenB").BackColor)
        ' The year before's rows are acknowledged, so adding and copying are off.
        Assert.False(Find(Of Button)(panel, "cmdAdd").Enabled)
        Assert.False(Find(Of Button)(panel, "cmdCopy").Enabled)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- reference sizes

    <Fact>
    Public Sub Add_RequiresEveryFieldThenInsertsAndClears()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        ' Building 8 starts with no reference sizes for last year, as the zero count below
        ' confirms.
        SelectBuilding(panel, 8)
        ShowTab(panel, "tpBezug")
        Dim values As New Dictionary(Of String, String) From {
            {"tbBenennung", "Gruppenraum"}, {"tbAbk", "GR"}, {"tbNetto", "120"}, {"tbBrutto", "150"}, {"tbLichteRaumhoehe", "2,8"}, {"tbGeschosshoehe", ""}}
        For Each v In values
            Find(Of TextBox)(panel, v.Key).Text = v.Value
        Next
        Find(Of Button)(panel, "cmdAdd").PerformClick()
        Pump(200)
        ' Exactly one message and no saved row: the refusal stops before any insert.
        Assert.Equal({"Felder müssen ausgefüllt werden."}, Messages)
        Assert.Equal(0, BezugRows(ds, 8, LastYear))

        Find(Of TextBox)(panel, "tbGeschosshoehe").Text = "3,2"
        Find(Of Button)(panel, "cmdAdd").PerformClick()
        Pump(200)
        Assert.Equal("Hinzufügen erfolgreich", Messages.Last())
        Assert.Equal({"Gruppenraum", "SUMME:"}, Column(Grid(panel, "dgBezugsgroessen"), "colBenennung"))
        Dim row = ds.GetFirstRow("select flaechenetto, flaechebrutto, lichteRaumhoehe, lichteBruttoFlaeche, behBruttoVol, cruid from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 8")
        ' Traced: 150 × 3,2 = 480, stored as "480,00". The storey height text "3,2" lands in
        ' lichteBruttoFlaeche, and cruid is 7, the same user id as the '7;' in the level-200
        ' theory.
        Assert.Equal({"120", "150", "2,8", "3,2", "480,00", "7"}, row.ItemArray.Select(Function(o) Convert.ToString(o)))
        For Each v In values
            Assert.Equal("", Find(Of TextBox)(panel, v.Key).Text)
        Next
        ' tbBruttovol was never typed into by the test and is empty after the add too.
        Assert.Equal("", Find(Of TextBox)(panel, "tbBruttovol").Text)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Calculate_VolumeFromGrossAreaAndStoreyHeight()
        FreshDatabase()
        Dim panel = ShowPanel()
        ' No building is selected; the calculation uses only the box texts.
        ShowTab(panel, "tpBezug")
        Find(Of TextBox)(panel, "tbBrutto").Text = "250"
        Find(Of TextBox)(panel, "tbGeschosshoehe").Text = "3,5"
        Find(Of Button)(panel, "cmdCalc").PerformClick()
        ' 250 × 3,5 = 875, formatted with two decimals.
        Assert.Equal("875,00", Find(Of TextBox)(panel, "tbBruttovol").Text)
        ' A height that is no number leaves the volume as it was.
        Find(Of TextBox)(panel, "tbGeschosshoehe").Text = "hoch"
        Find(Of Button)(panel, "cmdCalc").PerformClick()
        Assert.Equal("875,00", Find(Of TextBox)(panel, "tbBruttovol").Text)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Copy_AsksThenAddsTheYearBeforesRows()
        Dim ds = FreshDatabase()
        ' Last year's rows of building 1 are removed so the copy has something to add.
        Exec(ds, "delete from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 1 and jahr = @j", "@j", CStr(LastYear))
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ShowTab(panel, "tpBezug")
        Dim cmdCopy = Find(Of Button)(panel, "cmdCopy")
        cmdCopy.PerformClick()   ' answered No
        Assert.Equal(0, BezugRows(ds, 1, LastYear))
        Answer(DialogResult.Yes)
        cmdCopy.PerformClick()
        Pump(200)
        ' The question appears once per click; only the answered Yes leads to the copy and its
        ' success message.
        Assert.Equal({"Wollen Sie die Bezugsgrößen vom Vorjahr übernehmen?", "Wollen Sie die Bezugsgrößen vom Vorjahr übernehmen?", "Kopieren der Daten erfolgreich"}, Messages)
        Assert.Equal(2, BezugRows(ds, 1, LastYear))
        Assert.Equal({"Hauptgebäude", "Zubau", "SUMME:"}, Column(Grid(panel, "dgBezugsgroessen"), "colBenennung"))
        ' The copied rows sum to the same 8.390,00 as the year before.
        Assert.Equal("8.390,00", CStr(Grid(panel, "dgBezugsgroessen").Rows(2).Cells("colBehVol").FormattedValue))
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Acknowledge_TurnsButtonsOffAndRemovesDeleteIcons()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ShowTab(panel, "tpBezug")
        ' Acknowledging sets abgeschlossen = 1 on both of last year's rows, as the count below
        ' checks.
        Find(Of Button)(panel, "cmdBezugQuittieren").PerformClick()
        Pump(200)
        Assert.Equal({"Quittieren erfolgreich."}, Messages)
        For Each button In {"cmdAdd", "cmdCopy", "cmdBezugQuittieren"}
            Assert.False(Find(Of Button)(panel, button).Enabled, button)
        Next
        ' Every grid row, SUMME included, must show blank_gif instead of a delete icon.
        Dim blank = Resource("blank_gif")
        For Each r As DataGridViewRow In Grid(panel, "dgBezugsgroessen").Rows
            Assert.True(SameImage(r.Cells("colDelete").FormattedValue, blank), "delete icon in row " & r.Index)
        Next
        Assert.Equal(Color.Green, Find(Of Panel)(panel, "PanelAbgeschlossenB").BackColor)
        ' count(*) may come back as Int32 or Int64 depending on the provider; Convert.ToInt64
        ' makes both compare with 2L.
        Assert.Equal(2L, Convert.ToInt64(ds.RunQuery("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 1 and jahr = @j and abgeschlossen = 1",
                                                      {ds.GetNewParameter("@j", CStr(LastYear))}).Rows(0)(0)))
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Delete_AsksThenRemovesRow()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ShowTab(panel, "tpBezug")
        Dim dgBez = Grid(panel, "dgBezugsgroessen")
        ' Row 0 is "Hauptgebäude"; with no answer set the dialog answers No, so nothing is
        ' deleted.
        ClickCell(dgBez, "colDelete", 0)   ' answered No
        Assert.Equal(2, BezugRows(ds, 1, LastYear))
        Answer(DialogResult.Yes)
        ClickCell(dgBez, "colDelete", 0)
        Assert.Equal({"Wollen Sie die Bezugsgröße wirklich löschen?", "Wollen Sie die Bezugsgröße wirklich löschen?"}, Messages)
        Assert.Equal(1, BezugRows(ds, 1, LastYear))
        Assert.Equal({"Zubau", "SUMME:"}, Column(dgBez, "colBenennung"))
        ' With only "Zubau" left, the SUMME row equals its 380,00.
        Assert.Equal("380,00", CStr(dgBez.Rows(1).Cells("colBehNetto").FormattedValue))
        ' The year before's are acknowledged: no delete.
        Find(Of NumericUpDown)(panel, "tbJahr").Value = LastYear - 1
        Answer(DialogResult.Yes)
        ClickCell(dgBez, "colDelete", 0)
        Assert.Equal(2, BezugRows(ds, 1, LastYear - 1))
        Assert.Equal(2, Messages.Count)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- meter row

    ''' <summary>The edit icon opens the entry form for the meter's kind by its group id; the
    ''' meters are reloaded after it closes.</summary>
    <Theory>
    <InlineData(1, "101", GarlaRen.ZaehlerArt.Fernwaerme, "colZaehlerstand")>
    <InlineData(1, "105", GarlaRen.ZaehlerArt.Erdgas, "colZaehlerstand")>
    <InlineData(3, "301", GarlaRen.ZaehlerArt.Oel, "colTankinhalt")>
    <InlineData(1, "102", GarlaRen.ZaehlerArt.Strom, "colWinterTag")>
    <InlineData(1, "103", GarlaRen.ZaehlerArt.Wasser, "colKanalverrechnung")>
    <InlineData(3, "302", GarlaRen.ZaehlerArt.Holz, "colLagerstand")>
    <InlineData(4, "401", GarlaRen.ZaehlerArt.Motoren, "colVerbrauch")>
    Public Sub EditIcon_OpensEntryFormForMeterKindAndReloads(ebbId As Integer, meterId As String, kind As GarlaRen.ZaehlerArt, kindColumn As String)
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, ebbId)
        ShowTab(panel, "tpZaehler")
        Dim dgZaehler = Grid(panel, "dgZaehler")
        ' The data source before the click is kept so NotSame can show the grid was rebound after
        ' the form closed.
        Dim before = dgZaehler.DataSource
        Dim seen As GarlaRen.ZaehlerArt = Nothing, seenMeter As String = Nothing, visible As String() = Nothing
        ' The callback runs while FEingabe is shown and records its kind, meter id and visible
        ' entry columns.
        OnDialog("FEingabe", Sub(f)
                                 seen = Member(Of GarlaRen.ZaehlerArt)(f, "m_ZaehlerArt")
                                 seenMeter = Member(Of String)(f, "m_ZaehlerID")
                                 visible = Find(Of DataGridView)(f, "dgEingabe").Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.Name).ToArray()
                             End Sub)
        ' The row index is found from the shown meter id, so the case does not rely on grid order.
        ClickCell(dgZaehler, "colEdit", Column(dgZaehler, "colZaehlerID").IndexOf(meterId))
        Assert.Equal(kind, seen)
        Assert.Equal(meterId, seenMeter)
        ' Each kind shows its own column, e.g. oil shows colTankinhalt and wood colLagerstand.
        Assert.Contains(kindColumn, visible)
        Assert.NotSame(before, dgZaehler.DataSource)
        ' No FEingabe is left open once the click returns.
        Assert.False(Application.OpenForms.Cast(Of Form)().Any(Function(f) f.GetType().Name = "FEingabe"))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>The meter grid's context menu has "add meter", which opens MeterNumberForm for
    ''' the building; the meters are reloaded after it closes.</summary>
    <Fact>
    Public Sub AddMeter_FromMeterGridContextMenuOpensMeterNumberFormAndReloads()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ShowTab(panel, "tpZaehler")
        Dim dgZaehler = Grid(panel, "dgZaehler")
        Dim before = dgZaehler.DataSource
        Assert.NotNull(dgZaehler.ContextMenuStrip)
        ' Single also checks that the menu holds exactly one item with that name.
        Dim item = dgZaehler.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = "cmsmnuAddZaehler")
        Dim seenEbb As String = Nothing
        OnDialog("MeterNumberForm", Sub(f) seenEbb = Member(Of String)(f, "m_ebbID"))
        item.PerformClick()
        ' The building id reaches the form as the text "1".
        Assert.Equal("1", seenEbb)
        Assert.NotSame(before, dgZaehler.DataSource)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ' ---------------------------------------------------------------- helpers

    Private Shared Function Grid(panel As Control, name As String) As DataGridView
        Return Find(Of DataGridView)(panel, name)
    End Function

    ''' <summary>The shown (formatted) texts of one column, top to bottom.</summary>
    Private Shared Function Column(grid As DataGridView, name As String) As List(Of String)
        ' Convert.ToString turns a Nothing FormattedValue into "", so empty cells compare as "".
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(name).FormattedValue)).ToList()
    End Function

    ''' <summary>Types into the filter box: the key, then the new text.</summary>
    Private Shared Sub TypeFilter(panel As Control, text As String, Optional key As Keys = Keys.A)
        Dim txtFilter = Find(Of TextBox)(panel, "txtFilter")
        ' The key event comes before the text change, as with real typing; the timer's pause is
        ' measured from this key.
        Invoke(txtFilter, "OnKeyDown", New KeyEventArgs(key))
        txtFilter.Text = text
    End Sub

    Private Shared Function LiegTexts(panel As Control) As String()
        ' The order of these names fixes the indexes t(0) to t(9) that the address tests use.
        Return {"tbWirtschaftskoerper", "tbStrasse", "tbPLZ", "tbOrt", "tbTel", "tbEmail", "tbErsteVerantwortlicher", "tbErsterTel",
                "tbZweiterVerantwortlicher", "tbZweiterTel"}.Select(Function(n) Find(Of TextBox)(panel, n).Text).ToArray()
    End Function

    ''' <summary>The meter lights: "red"/"green" when the cell shows that resource.</summary>
    Private Shared Function Lights(dgZaehler As DataGridView) As List(Of String)
        Dim red = Resource("red"), green = Resource("green")
        Return dgZaehler.Rows.Cast(Of DataGridViewRow)().Select(
            Function(r)
                Dim img = r.Cells("colabg").FormattedValue
                ' Any other image gives "?", so a wrong light shows up in the failure message.
                Return If(SameImage(img, red), "red", If(SameImage(img, green), "green", "?"))
            End Function).ToList()
    End Function

    Private Shared Function Resource(name As String) As Bitmap
        ' The resources type is looked up by name in the panel's assembly and its property read
        ' through reflection, with NonPublic among the flags.
        Dim t = GetType(GarlaRen.EMExEinMain).Assembly.GetType("GarlaRen.My.Resources.Resources")
        ' The resource properties are Shared, so GetValue takes Nothing as the instance.
        Return DirectCast(t.GetProperty(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing), Bitmap)
    End Function

    Private Shared Function SameImage(value As Object, expected As Bitmap) As Boolean
        ' A cell that holds no Bitmap, or one of another size, never matches.
        Dim actual = TryCast(value, Bitmap)
        If actual Is Nothing OrElse actual.Size <> expected.Size Then Return False
        ' Resource bitmaps are compared pixel by pixel, so two separate Bitmap objects with the
        ' same content still match.
        For x = 0 To actual.Width - 1
            For y = 0 To actual.Height - 1
                If actual.GetPixel(x, y) <> expected.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    Private Shared Sub Exec(ds As TORTERIODataSource, sql As String, name As String, value As Object)
        ' A shortcut for a statement with one parameter.
        ds.ExcecuteNonQuery(sql, {ds.GetNewParameter(name, value)})
    End Sub

    Private Shared Function BezugRows(ds As TORTERIODataSource, ebbId As Integer, jahr As Integer) As Integer
        ' The year is passed as text, as in the inserts and queries on this table elsewhere in
        ' these tests.
        Return ds.RunQuery("select autoid from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = @e and jahr = @j",
                           {ds.GetNewParameter("@e", ebbId), ds.GetNewParameter("@j", CStr(jahr))}).Rows.Count
    End Function
End Class

