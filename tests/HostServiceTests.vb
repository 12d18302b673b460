' Jobs that end in the host (documents, plan and asset, reports, help, process, user rights,
' navigation, search): the plug-in's own code runs to the host stand-in, which shows or logs
' what it was handed.
Imports System.IO
Imports System.Reflection
Imports TORTERIO
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.XMLStructure

Public Class HostServiceTests
    ''' <summary>
    ''' Taken from the clock once, when the class is first used, so every expected year, key such as
    ''' "1-Y" and run period follows the current date instead of a fixed year.
    ''' </summary>
    Private Shared ReadOnly LastYear As Integer = Now.Year - 1

#Region "documents"
    <Fact>
    Public Sub MeterDocument_HandsMeterToHostDialogAndReloadsGrid()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        ' Meter 102 shows two documents before the click, and the link text is checked again
        ' afterwards to prove the grid was reloaded.
        Assert.Equal("Dokument hinzufügen (2)", CStr(dgZaehler.Rows(RowOf(dgZaehler, "102")).Cells("colDokument").Value))
        Dim handed As String = Nothing
        ' The handler runs while the dialog is up. It captures the Description the plug-in built
        ' and inserts a third assignment for key 102, which only a reload after the dialog closes
        ' can show.
        OnDialog("FDoc", Sub(f)
                             handed = DirectCast(f, FDoc).Description
                             ' a document the user adds while the dialog is open
                             ds.ExcecuteNonQuery("insert into T_DOC_ASSIGN (id, ASSIGN_TYPE, ASSIGN_KEY_STR) values (9002, 2, '102')")
                         End Sub)
        ClickCell(dgZaehler, "colDokument", RowOf(dgZaehler, "102"))
        Assert.NotNull(handed)
        ' Description holds one "Name: value" pair per CRLF-separated line, so splitting on CRLF
        ' lets each pair be matched as a whole line.
        Dim lines = handed.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Contains("Kategorie: 1745", lines)
        Assert.Contains("Wort: 10", lines)
        Assert.Contains("Schlüssel: 102", lines)
        Assert.Contains("Schreibrecht: True", lines)
        ' The expected path is built with Path.Combine so its separator matches the platform the
        ' test runs on.
        Assert.Contains("Pfad: " & Path.Combine(Path.Combine("L:\FM_VIEW\GBM", "100001"), "ENERGIEMANAGEMENT"), lines)
        Assert.Contains("DocServerPath: L:\RKVView_Dokumente", lines)
        Assert.Contains("DocServerVerifyPath: L:\RKVView_Dokumente\Verify", lines)
        Assert.Contains("DocServerTimeOut: 60", lines)
        Assert.Contains("DocServerUse: True", lines)
        ' The run period covers the whole of last year, from 1 January to 31 December, in the
        ' current culture's short date format.
        Assert.Contains("Laufzeit: " & New Date(LastYear, 1, 1).ToShortDateString() & " - " & New Date(LastYear, 12, 31).ToShortDateString(), lines)
        ' Only the start of the assignment line is fixed; the text inside the parentheses is not
        ' checked.
        Assert.Contains(lines, Function(l) l.StartsWith("Zuweisung: 102 ("))
        Assert.Contains("Hinzufügen: True", lines)
        Assert.Contains("Entfernen: True", lines)
        ' the grid was read again after the dialog closed
        Assert.Equal("Dokument hinzufügen (3)", CStr(dgZaehler.Rows(RowOf(dgZaehler, "102")).Cells("colDokument").Value))
        ' No message box may appear on the normal path.
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>
    ''' The write right is the OR of the tool-wide policy and the policy for Liegenschaft 100001.
    ''' Only the row where both are False expects False.
    ''' </summary>
    <Theory>
    <InlineData("False", "False", "False")>
    <InlineData("False", "True", "True")>
    <InlineData("True", "False", "True")>
    Public Sub MeterDocument_WriteRightFromEitherPolicy(toolWrite As String, liegenschaftWrite As String, expected As String)
        FreshDatabase()
        ' A per-Liegenschaft policy key puts the Liegenschaft number after "@" in the policy name.
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.AllowWrite") = toolWrite
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe@100001.AllowWrite") = liegenschaftWrite
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim handed = OpenMeterDocument(panel, "102")
        ' Appending CRLF forces Contains to match the whole value, so "True" cannot match a longer
        ' value.
        Assert.Contains("Schreibrecht: " & expected & vbCrLf, handed)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub AcknowledgedMeterDocument_OffersNoAddOrRemove()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        ' Meter 101 is absent from the open-entries list in Process_ListsMetersNotAcknowledged.
        ' Its dialog still opens, but adding and removing are both turned off.
        Dim handed = OpenMeterDocument(panel, "101")
        Assert.Contains("Schlüssel: 101" & vbCrLf, handed)
        Assert.Contains("Hinzufügen: False" & vbCrLf, handed)
        Assert.Contains("Entfernen: False" & vbCrLf, handed)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub MeterDocumentWithoutLiegenschaft_ShowsMessageInsteadOfDialog()
        Dim ds = FreshDatabase()
        ' Clearing liegid for building 2 leaves meter 201 without a Liegenschaft. The click must
        ' then show the message and never open FDoc.
        ds.ExcecuteNonQuery("update T_EM_EBB set liegid = NULL where ebb_id = 2")
        Dim panel = ShowPanel()
        SelectBuilding(panel, 2)
        Dim opened = False
        ' The flag stays False unless an FDoc dialog is shown.
        OnDialog("FDoc", Sub(f) opened = True)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        ClickCell(dgZaehler, "colDokument", RowOf(dgZaehler, "201"))
        Assert.False(opened)
        Assert.Equal({"Dem EBB wurde keine Liegenschaft zugeordnet --> kein Upload möglich."}, Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub ReferenceSizeDocument_HandsEbbAndYearToHostDialog()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim handed As String = Nothing
        OnDialog("FDoc", Sub(f) handed = DirectCast(f, FDoc).Description)
        Dim link = Find(Of LinkLabel)(panel, "lbDokumentAdd")
        ' OnLinkClicked is protected, so it is invoked through reflection with the label's first
        ' link. That raises LinkClicked the way a user click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        Assert.NotNull(handed)
        Dim lines = handed.Split({vbCrLf}, StringSplitOptions.None)
        Assert.Contains("Kategorie: 1745", lines)
        Assert.Contains("Wort: 20", lines)
        Assert.Contains("Schlüssel: 1-" & LastYear, lines)
        Assert.Contains("Schreibrecht: True", lines)
        Assert.Contains("DocServerPath: L:\RKVView_Dokumente", lines)
        Assert.Contains("DocServerVerifyPath: L:\RKVView_Dokumente\Verify", lines)
        Assert.Contains("DocServerTimeOut: 60", lines)
        Assert.Contains("DocServerUse: True", lines)
        Assert.Contains("Hinzufügen: True", lines)
        Assert.Contains("Entfernen: True", lines)
        ' Unlike the meter dialog, this one is told that documents are kept in the database.
        Assert.Contains("Dokumente in der Datenbank: True", lines)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub
#End Region

#Region "plan and asset"
    <Fact>
    Public Sub GoToPlan_OpensDrawingReferenceAndZoomsOnElement()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        ' The whole host sequence is compared in order: open the drawing, clear the selection,
        ' zoom on the element by its rkv, then set the session value that brings the viewer to the
        ' foreground.
        Dim log = CaptureConsole(Sub() ClickCell(dgZaehler, "colGoToPlan", RowOf(dgZaehler, "101")))
        Assert.Equal({"PlugInManager.OpenDrawingWaitForNew Rathaus_KG.dwf",
                      "GraphDoc.DeselectObjects",
                      "PlugInManager.ZoomOnElement rkv=100001-01-KG-012 hid= handle= scale=10",
                      "SessionService.Set EnergiemanagementExterneEingabe: RKVView_ViewerDoc_Foreground = 1"}, LogLines(log))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub GoToPlanWithoutDrawingReference_ZoomsOnHid()
        Dim ds = FreshDatabase()
        ' With drawing references removed, the plug-in opens a different drawing and zooms by the
        ' meter's hid path, leaving rkv empty.
        ds.ExcecuteNonQuery("delete from DOX_PLANREF where REF_TYPE = 'Zeichnungsreferenz'")
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        Dim log = CaptureConsole(Sub() ClickCell(dgZaehler, "colGoToPlan", RowOf(dgZaehler, "101")))
        Assert.Contains("PlugInManager.OpenDrawingWaitForNew Rathaus_EG.dwf", LogLines(log))
        Assert.Contains("PlugInManager.ZoomOnElement rkv= hid=/100001/HZ/WMZ101/ handle= scale=10", LogLines(log))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub GoToAsset_SwitchesToDoxWithAppSpaceAndHid()
        FreshDatabase()
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        Dim log = CaptureConsole(Sub() ClickCell(dgZaehler, "colGoToDox", RowOf(dgZaehler, "101")))
        ' The switch to the asset plug-in passes the app space and the meter's hid on one log
        ' line.
        Assert.Equal({"PluginSwitch.SwitchPluginDOX APPSPACE-ENERGIE /100001/HZ/WMZ101/"}, LogLines(log))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Theory>
    <InlineData("103", "colGoToPlan", False, "Es wurde keine Zuweisung hinterlegt!")>
    <InlineData("102", "colGoToDox", False, "Es konnte keine Zuweisung gefunden werden!")>
    <InlineData("101", "colGoToPlan", True, "Es konnte keine Zuweisung gefunden werden!")>
    Public Sub PlanOrAssetWithoutAssignment_ShowsMessage(meter As String, column As String, withoutPlanReference As Boolean, expected As String)
        Dim ds = FreshDatabase()
        ' This deletes every plan reference, not only the drawing references removed in the
        ' earlier test.
        If withoutPlanReference Then ds.ExcecuteNonQuery("delete from DOX_PLANREF")
        Dim panel = ShowPanel()
        SelectBuilding(panel, 1)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        Dim log = CaptureConsole(Sub() ClickCell(dgZaehler, column, RowOf(dgZaehler, meter)))
        Assert.Equal({expected}, Messages)
        Assert.Empty(LogLines(log))
        panel.ParentForm.Close()
    End Sub
#End Region

#Region "reports, help, process"
    <Fact>
    Public Sub Reports_RunOffeneMelderdatenWithPhoneNumbers()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim report = OpenReportWindow(panel)
        ' Both year parameters are converted with CDec before comparing, so the test does not
        ' depend on the numeric type the report window stores.
        Assert.Equal(CDec(LastYear), CDec(report.SQLParameters("@jahr")))
        Assert.Equal(CDec(LastYear - 1), CDec(report.SQLParameters("@jahrVorher")))
        Dim list = Find(Of ListBox)(report, "lstReports")
        Assert.Contains("Offene Melderdaten", list.Items.Cast(Of String)())
        ' Selecting the report by its text and clicking Run follows the user's path. The next test
        ' reaches the same report through RunReport.
        list.SelectedItem = "Offene Melderdaten"
        Find(Of Button)(report, "cmdRun").PerformClick()
        Dim rows = ResultRows(report)
        ' Only buildings 1 and 4 have open entries. Sorting the ids keeps the check independent of
        ' row order.
        Assert.Equal({"1", "4"}, rows.Select(Function(r) r("ebb_id").ToString()).OrderBy(Function(s) s))
        Dim rathaus = rows.Single(Function(r) r("ebb_id").ToString() = "1")
        ' Each contact column holds a phone suffix with a leading space inside parentheses, or an
        ' empty string when nothing is found.
        Assert.Equal(" (0732 7070 / 1234)", rathaus("kontakt1"))
        Assert.Equal(" (0732 7070 / 2345)", rathaus("kontakt2"))
        ' 0004714 has no directory entry: nothing to append
        Assert.Equal("", rows.Single(Function(r) r("ebb_id").ToString() = "4")("kontakt1"))
        Assert.Empty(Messages)
        report.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub OffeneMelderdaten_KeepsContactsWithOwnPhone()
        Dim ds = FreshDatabase()
        ' Reopening meter 201 for last year brings building 2 into the report, where its two
        ' contact columns are checked.
        ds.ExcecuteNonQuery("update T_EM_ENERGIE_EXTERNE_EINGABE set abgeschlossen = 0 where zaehler_id = '201' and jahr = '" & LastYear & "'")
        Dim panel = ShowPanel()
        Dim report = OpenReportWindow(panel)
        report.RunReport("Offene Melderdaten")
        Dim schule = ResultRows(report).Single(Function(r) r("ebb_id").ToString() = "2")
        Assert.Equal("", schule("kontakt1"))
        Assert.Equal("Weber Karl (Schulwart)", schule("kontakt2"))
        report.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub ReportWindows_MinimizeRestoreArrangeAndCloseReachAllWindows()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim first = OpenReportWindow(panel)
        Dim second = OpenReportWindow(panel)
        ' m_ReportWindows is the panel's private collection of open report windows, read through
        ' Member. Its count follows each open and close.
        Dim open = Member(Of IDictionary)(panel, "m_ReportWindows")
        Assert.Equal(2, open.Count)

        ' Minimize clicked on the second window minimizes both, and Restore clicked on the first
        ' restores both, so these buttons act on every registered window.
        Find(Of Button)(second, "cmdMinimize").PerformClick()
        Assert.Equal({FormWindowState.Minimized, FormWindowState.Minimized}, {RequestedState(first), RequestedState(second)})
        Find(Of Button)(first, "cmdRestore").PerformClick()
        Assert.Equal({FormWindowState.Normal, FormWindowState.Normal}, {RequestedState(first), RequestedState(second)})

        Find(Of Button)(first, "cmdArrange").PerformClick()
        ' DoEvents lets pending layout messages run before the bounds are read.
        Application.DoEvents()
        Dim area = Screen.FromHandle(first.Handle).WorkingArea
        ' Arrange tiles the windows side by side in opening order, each half the working-area
        ' width (integer division) and full height. A 1920-wide area gives two 960-wide windows,
        ' the second starting at x 960.
        Assert.Equal(New Rectangle(0, 0, area.Width \ 2, area.Height), first.Bounds)
        Assert.Equal(New Rectangle(area.Width \ 2, 0, area.Width \ 2, area.Height), second.Bounds)

        ' Closing a window removes it from the panel's collection.
        second.Close()
        Assert.Equal(1, open.Count)
        first.Close()
        Assert.Equal(0, open.Count)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Help_ShowsHelpAddress()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim log = CaptureConsole(Sub() Find(Of Button)(Find(Of Panel)(panel, "panTop"), "cmdHelp").PerformClick())
        ' The same help address is both shown as a message and passed to the host's ShowHelp.
        Const address = "ms-its:hilfesystem.chm::/EnergiemanagementExterneEingabe.chm::/EnergiemanagementExterneEingabe.htm#Ueberschrift"
        Assert.Equal({"Hilfe: " & address}, Messages)
        Assert.Contains("PlugInManager.ShowHelp " & address, LogLines(log))
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Process_ListsMetersNotAcknowledged()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim button = Find(Of Button)(panel, "cmdProzess")
        Assert.True(button.Visible)
        ' The process button must be visible before it is clicked. The list opens as a separate
        ' form, found by its name among the open forms.
        button.PerformClick()
        Application.DoEvents()
        Dim list = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Name = "FNichtAbgeschlossen")
        Dim grid = list.Controls.OfType(Of DataGridView)().Single()
        ' The grid's new-row placeholder is skipped, and each remaining row becomes "year/meter"
        ' so the expected order can be compared directly.
        Dim meters = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) r.Cells("jahr").Value.ToString() & "/" & r.Cells("zaehler_id").Value.ToString()).ToList()
        Assert.Equal({LastYear & "/102", LastYear & "/103", LastYear & "/401"}, meters)
        list.Close()
        panel.ParentForm.Close()
    End Sub
#End Region

#Region "user rights, navigation"
    <Fact>
    Public Sub UserRights_LinkEachResponsibleUserOnce()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        Dim menu = Member(Of ToolStripMenuItem)(panel, "cmnuUser")
        Assert.True(menu.Enabled)
        ' Answer supplies Yes to the confirmation question. The second message reports who made
        ' the assignment.
        Answer(DialogResult.Yes)
        menu.PerformClick()
        Assert.Equal({"Wollen Sie die Userrechte wirklich automatisch anlegen?", "Userzuweisung durch"}, Messages)
        ' After the first run, users 7, 8 and 9 are linked. A second run leaves the same three
        ' ids, so no duplicate link is added.
        Assert.Equal({"7", "8", "9"}, UserLinks(ds))
        Answer(DialogResult.Yes)
        menu.PerformClick()
        Assert.Equal({"7", "8", "9"}, UserLinks(ds))
        panel.ParentForm.Close()
    End Sub

    ''' <summary>A database error on the way is shown, not dropped.</summary>
    <Fact>
    Public Sub UserRights_DatabaseErrorIsShown()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        ' Dropping ixxtab after the panel is shown makes the write fail. The error must arrive as
        ' the second message, after the confirmation.
        ds.ExcecuteNonQuery("drop table ixxtab")
        Answer(DialogResult.Yes)
        Member(Of ToolStripMenuItem)(panel, "cmnuUser").PerformClick()
        Assert.Equal(2, Messages.Count)
        Assert.StartsWith("Fehler beim Anlegen der Userrechte", Messages(1))
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub UserRights_NoAnswerWritesNothing()
        Dim ds = FreshDatabase()
        Dim panel = ShowPanel()
        Member(Of ToolStripMenuItem)(panel, "cmnuUser").PerformClick()
        ' Without Answer, only the question is shown and the single link already in the data
        ' remains.
        Assert.Equal({"Wollen Sie die Userrechte wirklich automatisch anlegen?"}, Messages)
        Assert.Equal({"8"}, UserLinks(ds))
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub Navigation_SelectsBuildingYearAndMetersTab()
        FreshDatabase()
        Dim panel = ShowPanel()
        ' The session value "building;year" drives navigation: building 1 is selected, the year
        ' field moves to the year before last, and the meters tab is chosen. DoEvents lets the
        ' panel handle the change.
        SessionService.Set("Host", "EnergieEx_ShowZaehler", "1;" & (LastYear - 1))
        Application.DoEvents()
        Dim dgEbb = Find(Of DataGridView)(panel, "dgEbb")
        Assert.Equal("1", dgEbb.SelectedRows(0).Cells("colEbbID").Value.ToString())
        Assert.Equal(CDec(LastYear - 1), Find(Of NumericUpDown)(panel, "tbJahr").Value)
        Assert.Equal("tpZaehler", Find(Of TabControl)(panel, "TabControl1").SelectedTab.Name)
        ' the meters of that building and year: 102's entry of that year is acknowledged
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        ' Meter 102 is still open for last year, so seeing it acknowledged proves the grid was
        ' loaded for the year navigated to.
        Assert.True(CBool(dgZaehler.Rows(RowOf(dgZaehler, "102")).Cells("colAbgeschlossen").Value))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    <Theory>
    <InlineData("99;2024", "Der EBB-Eintrag konnte nicht gefunden werden!")>
    <InlineData("1", "Es wurde kein gültiges Jahr angegeben!")>
    <InlineData("1;abc", "Es wurde kein gültiges Jahr angegeben!")>
    Public Sub Navigation_UnknownBuildingOrYear_ShowsMessage(value As String, expected As String)
        FreshDatabase()
        Dim panel = ShowPanel()
        SessionService.Set("Host", "EnergieEx_ShowZaehler", value)
        Assert.Equal({"Es konnte nicht zu dem gewünschten Element navigiert werden!" & vbCrLf & expected}, Messages)
        panel.ParentForm.Close()
    End Sub
#End Region

#Region "search"
    <Fact>
    Public Sub Search_HostProgramPrintsRowsWithVisibleColumns()
        FreshDatabase()
        Dim output As New StringWriter()
        ' RunSearch returns 0 on success. It writes tab-separated text: a header of visible column
        ' titles, one line per row, and a final hit count.
        Assert.Equal(0, HostStart.Program.RunSearch({"vonJahr=" & LastYear, "bisJahr=" & LastYear}, output))
        ' Splitting on both CRLF and LF keeps the check independent of the writer's line endings.
        Dim lines = output.ToString().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("Zählername" & vbTab & "Zählernummer" & vbTab & "Tarifgruppe" & vbTab & "Energieträgername" & vbTab & "Bezugsgrößen" & vbTab & "Jahr" & vbTab &
                     "EBB-ID" & vbTab & "Bezeichnung" & vbTab & "Straße" & vbTab & "Adresse" & vbTab & "Objektbezeichnung" & vbTab & "Lieg-ID", lines(0))
        Assert.Contains("Fernwärme Übergabestation" & vbTab & "FW-1001 / Fernwärme Übergabestation / " & vbTab & "Fernwärme (W-Wärme)" & vbTab & "Fernwärme" & vbTab & "0" & vbTab &
                        LastYear & vbTab & "1" & vbTab & "Rathaus Musterstadt" & vbTab & "Hauptplatz" & vbTab & "4020 /Musterstadt" & vbTab & "Rathaus Hauptgebäude" & vbTab & "100001", lines)
        ' 104 ended the year before, 202 has no valid start, 106 ended long ago
        Assert.DoesNotContain(lines, Function(l) l.StartsWith("Gaszähler Küche (alt)") OrElse l.StartsWith("Wasser Schule") OrElse l.StartsWith("Strom Altbau"))
        ' The last line counts every hit row, here 12.
        Assert.Equal("12 Treffer", lines.Last())
        Assert.Empty(Messages)
    End Sub

    ' Values "name=value" separated by "|", {J} is last year and {J-1} the year before; the
    ' result is the distinct "ebb/jahr" of the rows. Without a year value: last year.
    <Theory>
    <InlineData("bezeichnung=Rat", "1/{J}")>
    <InlineData("vonJahr={J-1}|bisJahr={J}|ZAEHLER_NAME=Gaszähler Küche (alt)", "1/{J-1}")>
    <InlineData("vonJahr=$VORJAHR$|bisJahr=$VORJAHR$|ZAEHLER_NAME=Fuhrpark", "4/{J}")>
    <InlineData("abgeschlossen=True", "1/{J},2/{J},3/{J}")>
    <InlineData("pnr1=$PNR$", "1/{J},3/{J}")>
    <InlineData("tarifgruppe=Treibstoff", "4/{J}")>
    Public Sub Search_ParametersFilterRows(values As String, expected As String)
        Dim ds = FreshDatabase()
        ' The provider runs directly on the data source, without the panel.
        Dim provider As New GarlaRen.EMExEinSearchProvider(ds)
        ' Both year limits start at last year. A value in the row can overwrite them, because
        ' SetValue replaces a parameter by name.
        SetValue(provider, "vonJahr", CStr(LastYear))
        SetValue(provider, "bisJahr", CStr(LastYear))
        ' Tokens such as $VORJAHR$ are passed through unchanged and resolved by the provider. With
        ' both limits set to that token, the Fuhrpark meter is found for last year.
        For Each v In Years(values).Split("|"c)
            ' Splitting at the first "=" only lets a value contain "=" itself.
            Dim parts = v.Split({"="c}, 2)
            SetValue(provider, parts(0), parts(1))
        Next
        Dim result = provider.Search(provider.Parameters)
        Assert.NotNull(result)
        ' Results are reduced to distinct, sorted "ebb/year" pairs, so the row count and order
        ' don't matter.
        Assert.Equal(Years(expected), EbbYears(result.Data))
        Assert.Empty(Messages)
    End Sub

    ''' <summary>A Liegenschaft's read right that cannot be read ("unlesbar") counts as none.</summary>
    <Theory>
    <InlineData("100", "500", "100001", "False", "1,2,3,4,5,8")>
    <InlineData("200", "500", "", "False", "1,3,4")>
    <InlineData("200", "9999", "100001", "False", "2,3,4,5,8")>
    <InlineData("200", "9999", "100001", "unlesbar", "2,3,4,5,8")>
    Public Sub Search_SecurityLevelChoosesBuildings(level As String, supplierLevel As String, unreadableLiegenschaft As String, readRight As String, expected As String)
        ' The user's group level, compared with the supplier level, decides which buildings are
        ' searched. Level 100 sees 1,2,3,4,5,8 and level 200 sees 1,3,4. With the supplier level
        ' at 9999 and read denied on 100001, building 1 drops out and 2,5,8 appear.
        Dim ds = FreshDatabase()
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.GroupLevel") = level
        HostSettings.Values("Policy.EnergiemanagementExterneEingabeDatenlieferant.GroupLevel") = supplierLevel
        ' An empty Liegenschaft column sets no per-Liegenschaft policy at all.
        If unreadableLiegenschaft <> "" Then HostSettings.Values("Policy.EnergiemanagementExterneEingabe@" & unreadableLiegenschaft & ".AllowRead") = readRight
        Dim provider As New GarlaRen.EMExEinSearchProvider(ds)
        SetValue(provider, "vonJahr", CStr(LastYear))
        SetValue(provider, "bisJahr", CStr(LastYear))
        Dim data = provider.Search(provider.Parameters).Data
        Assert.Equal(expected, String.Join(",", data.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("ebb_id"))).Distinct().OrderBy(Function(i) i)))
    End Sub

    <Fact>
    Public Sub SearchWithoutReadRight_FindsNothing()
        FreshDatabase()
        ' With read denied tool-wide, RunSearch returns 2 and prints only a notice instead of
        ' rows.
        HostSettings.Values("Policy.EnergiemanagementExterneEingabe.AllowRead") = "False"
        Dim output As New StringWriter()
        Assert.Equal(2, HostStart.Program.RunSearch({"vonJahr=" & LastYear}, output))
        Assert.Equal("Keine Suche möglich.", output.ToString().Trim())
        Assert.Empty(Messages)
    End Sub
#End Region

#Region "Helpers"
    ''' <summary>
    ''' Returns the index of the first row whose meter id text equals meter, or -1 when none does.
    ''' Convert.ToString turns a Nothing or DBNull cell into an empty string instead of throwing.
    ''' </summary>
    Private Shared Function RowOf(grid As DataGridView, meter As String) As Integer
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) Convert.ToString(r.Cells("colZaehlerID").Value) = meter)
        Return If(row Is Nothing, -1, row.Index)
    End Function

    ''' <summary>
    ''' Registers the FDoc handler before the click so the Description is captured while the dialog
    ''' is open. The test fails if no dialog appeared.
    ''' </summary>
    Private Shared Function OpenMeterDocument(panel As GarlaRen.EMExEinMain, meter As String) As String
        Dim handed As String = Nothing
        OnDialog("FDoc", Sub(f) handed = DirectCast(f, FDoc).Description)
        Dim dgZaehler = Find(Of DataGridView)(panel, "dgZaehler")
        ClickCell(dgZaehler, "colDokument", RowOf(dgZaehler, meter))
        Assert.NotNull(handed)
        Return handed
    End Function

    ''' <summary>
    ''' Redirects Console.Out for the action only. Finally restores the previous writer even if the
    ''' action throws, so later tests write to the real console again.
    ''' </summary>
    Private Shared Function CaptureConsole(action As Action) As String
        Dim before = Console.Out
        Dim writer As New StringWriter()
        Console.SetOut(writer)
        Try
            action()
        Finally
            Console.SetOut(before)
        End Try
        Return writer.ToString()
    End Function

    ''' <summary>
    ''' Splits on both CRLF and LF and drops empty entries, so a trailing newline adds no line.
    ''' </summary>
    Private Shared Function LogLines(log As String) As String()
        Return log.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' Lists the FReports windows that exist before the click, then returns the one new window
    ''' after DoEvents. Single fails if the click opened none or several, and a second call still
    ''' finds the newer window.
    ''' </summary>
    Private Shared Function OpenReportWindow(panel As GarlaRen.EMExEinMain) As FReports
        Dim before = Application.OpenForms.OfType(Of FReports)().ToList()
        Find(Of Button)(Find(Of Panel)(panel, "panTop"), "cmdReports").PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of FReports)().Except(before).Single()
    End Function

    ''' <summary>
    ''' The result grid's DataSource is cast to DataTable, and its rows are copied into a list.
    ''' </summary>
    Private Shared Function ResultRows(report As FReports) As List(Of DataRow)
        Dim table = DirectCast(Find(Of DataGridView)(report, "dgResult").DataSource, DataTable)
        Return table.Rows.Cast(Of DataRow)().ToList()
    End Function

    ''' <summary>The state the plug-in last set on the window. Under Xvfb there is no window
    ''' manager that iconifies a window, so Mono's WindowState getter reads Normal back from
    ''' X; the state asked for is kept in Mono's field window_state.</summary>
    Private Shared Function RequestedState(f As Form) As FormWindowState
        Dim field = GetType(Form).GetField("window_state", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' When the field does not exist, the public WindowState is returned instead.
        If field Is Nothing Then Return f.WindowState
        Return DirectCast(field.GetValue(f), FormWindowState)
    End Function

    ''' <summary>
    ''' Ids of the users linked in ixxtab for xid 1 and id2 1715, ordered so the array compares in a
    ''' fixed order.
    ''' </summary>
    Private Shared Function UserLinks(ds As TORTERIODataSource) As String()
        Return ds.RunQuery("select id1 from ixxtab where xid = 1 and id2 = 1715 order by id1").Rows.Cast(Of DataRow)().
            Select(Function(r) r(0).ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Finds the parameter by name, ignoring case; First throws if no parameter has that name. A
    ''' Boolean parameter gets the converted value, so "True" becomes True; every other parameter
    ''' keeps the string.
    ''' </summary>
    Private Shared Sub SetValue(provider As GarlaRen.EMExEinSearchProvider, name As String, value As String)
        Dim p = provider.Parameters.First(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
        p.Value = If(p.DataType Is GetType(Boolean), CObj(CBool(value)), value)
    End Sub

    ''' <summary>
    ''' Fills the year placeholders in the theory data. It is applied both to the input values and
    ''' to the expected result.
    ''' </summary>
    Private Shared Function Years(text As String) As String
        Return text.Replace("{J-1}", CStr(LastYear - 1)).Replace("{J}", CStr(LastYear))
    End Function

    ''' <summary>
    ''' Builds distinct "ebb/jahr" pairs, sorts them as strings and joins them with commas, in the
    ''' same form as the expected text after Years.
    ''' </summary>
    Private Shared Function EbbYears(data As DataTable) As String
        Return String.Join(",", data.Rows.Cast(Of DataRow)().Select(Function(r) r("ebb_id").ToString() & "/" & r("jahr").ToString()).Distinct().OrderBy(Function(s) s))
    End Function
#End Region
End Class
