' The dialogs: FEingabe, MeterNumberForm, FAuslesen, FOrdnerAngelegt,
' PnrLiegForm, FDokumenteVerschiebenEBB, FBezug and FLiegInfo, each opened the way the plug-in
' opens it, and the rules they rest on.
Imports System.IO
Imports System.Reflection
Imports GarlaRen

''' <summary>
''' Each test builds a fresh database, opens one form the way the plug-in does and drives it through
''' its named controls. DoEvents or Pump lets queued window messages and timers run, and Answer
''' supplies the replies to the forms' questions. Messages holds the texts the forms showed, so a
''' test checks both the stored rows and what the user was told.
''' </summary>
Public Class DialogTests

#Region "Helpers"

    Private Shared ReadOnly Property Year As String
        Get
            ' Taken from the clock, so the expected rows of this year move with the current date.
            ' Tests that need another year derive it from this value.
            Return CStr(Now.Year - 1)
        End Get
    End Property

    ''' <summary>FEingabe as the panel's edit icon creates it, shown.</summary>
    Private Shared Function OpenEingabe(ds As TORTERIO.XMLStructure.TORTERIODataSource, art As ZaehlerArt, ebbId As String, zaehlerId As String,
                                        gruppe As String, Optional jahr As String = Nothing,
                                        Optional mode As AnzeigeEnum = AnzeigeEnum.ExterneEingabe) As Form
        ' The meter ID is passed for both meter arguments, and a missing year falls back to last
        ' year.
        Dim f As New FEingabe(ds, art, ebbId, zaehlerId, zaehlerId, gruppe, mode, If(jahr, Year))
        f.Show()
        ' DoEvents lets the Shown handler and other queued messages run before the test reads any
        ' control.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function OpenAuslesen(ds As TORTERIO.XMLStructure.TORTERIODataSource) As Form
        Dim f As New FAuslesen(ds, New TORTERIO.PlugInLib.PlugInManager())
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function OpenForm(typeName As String) As Form
        ' Returns the newest visible form with that type name, or Nothing. Hidden or closed forms
        ' are skipped.
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
    End Function

    ''' <summary>Types the characters into the box as the keyboard does: each goes through
    ''' KeyPress and lands in the text unless a handler swallowed it.</summary>
    Private Shared Sub TypeKeys(box As TextBox, keys As String)
        For Each ch In keys
            Dim e As New KeyPressEventArgs(ch)
            ' Setting Text does not raise KeyPress, so the protected OnKeyPress is called directly
            ' to run the form's key handlers for each character.
            Invoke(box, "OnKeyPress", e)
            If Not e.Handled Then
                ' A key the handlers marked as handled is dropped, as it would be from the
                ' keyboard. Otherwise it is appended and the caret moved to the end, where a
                ' handler that checks SelectionStart expects it.
                box.Text &= ch
                box.SelectionStart = box.Text.Length
            End If
        Next
    End Sub

    ''' <summary>Starts editing a cell; returns its editing control.</summary>
    Private Shared Function BeginEdit(grid As DataGridView, column As String, row As Integer) As Control
        ' The grid needs focus and a current cell before editing can start. BeginEdit returns
        ' False for a read-only cell, which fails the assertion.
        grid.Focus()
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Assert.True(grid.BeginEdit(True))
        Return grid.EditingControl
    End Function

    ''' <summary>Types text into a cell and ends the edit, as the user does.</summary>
    Private Shared Sub EditCell(grid As DataGridView, column As String, row As Integer, text As String)
        Dim box = DirectCast(BeginEdit(grid, column, row), TextBox)
        ' Clearing first makes the typed keys replace the old value instead of adding to it.
        box.Text = ""
        TypeKeys(box, text)
        ' EndEdit commits the value and runs the grid's end-of-edit handling, where the formatting
        ' tests below expect the number to be reformatted.
        grid.EndEdit()
    End Sub

    Private Shared Function Column(grid As DataGridView, name As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(name).Value)).ToList()
    End Function

    Private Shared Function VisibleColumns(grid As DataGridView) As String
        ' Ordered by DisplayIndex, so the expected string checks the order on screen rather than
        ' the order in which the columns were declared.
        Return String.Join(",", grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name))
    End Function

    Private Shared Function Rows(ds As TORTERIO.XMLStructure.TORTERIODataSource, sql As String, ParamArray values As Object()) As DataTable
        ' Parameters are named @p0, @p1 and so on by position, matching the SQL text.
        Dim pars = values.Select(Function(v, i) ds.GetNewParameter("@p" & i, v)).ToArray()
        Return ds.RunQuery(sql, pars)
    End Function

    Private Shared Function Entries(ds As TORTERIO.XMLStructure.TORTERIODataSource, zaehlerId As String, jahr As String) As DataTable
        ' Ordered by autoid, so Rows(0) is the oldest entry of the meter and year.
        Return Rows(ds, "select * from T_EM_ENERGIE_EXTERNE_EINGABE where zaehler_id = @p0 and jahr = @p1 order by autoid", zaehlerId, jahr)
    End Function

    Private Shared Function AllNodes(nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        ' Depth-first, each node before its children, so every level of the tree is searched.
        Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    ''' <summary>Selects a node by its text, a building before a type of the same name.</summary>
    Private Shared Sub SelectNode(tree As TreeView, text As String)
        ' A building and a type can share a name; sorting EbbNode first picks the building. First
        ' throws when no node has that text.
        tree.SelectedNode = AllNodes(tree.Nodes).Where(Function(n) n.Text = text).OrderBy(Function(n) If(n.GetType().Name = "EbbNode", 0, 1)).First()
        Application.DoEvents()
    End Sub

    Private Shared Sub SetStatusBoxes(f As Form, offen As Boolean, bearbeitung As Boolean, abgeschlossen As Boolean)
        ' Setting Checked raises CheckedChanged only when the value changes, and each change can
        ' reload the lists, so the order of these three assignments decides what gets loaded in
        ' between.
        Find(Of CheckBox)(f, "chkOffen").Checked = offen
        Find(Of CheckBox)(f, "chkBearbeitung").Checked = bearbeitung
        Find(Of CheckBox)(f, "chkAbgeschlossen").Checked = abgeschlossen
    End Sub

    Private Shared Function RowOf(grid As DataGridView, columnName As String, value As String) As Integer
        ' Index of the first row whose cell shows the value; First throws if no row does.
        Return grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells(columnName).Value) = value).Index
    End Function

    ''' <summary>
    ''' The text shown when a period is typed where a comma is expected.
    ''' </summary>
    Private Const CommaWarning As String = "Bitte verwenden Sie ein Komma (',') anstelle eines Punktes."

#End Region

#Region "FEingabe"

    <Theory>
    <InlineData(ZaehlerArt.Fernwaerme, "colZaehlerstand")>
    <InlineData(ZaehlerArt.Erdgas, "colZaehlerstand")>
    <InlineData(ZaehlerArt.Oel, "colTankinhalt,colEinkaufsmenge,colkostenNetto")>
    <InlineData(ZaehlerArt.Strom, "col1fachTarif,colWinterTag,colWinterNacht,colSommerTag,colSommerNacht,colWinter,colSommer,colTag,colNacht")>
    <InlineData(ZaehlerArt.Wasser, "colZaehlerstand,colKanalverrechnung")>
    <InlineData(ZaehlerArt.Holz, "colEinkaufsmenge,colkostenNetto,colLagerstand")>
    <InlineData(ZaehlerArt.Motoren, "colVerbrauch,colDurchschnitt")>
    Public Sub FEingabe_ShowsTheColumnsOfItsMeterKind(art As ZaehlerArt, kindColumns As String)
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, art, "1", "101", "1")
        ' The date comes first, then the kind's own columns, then the remark and the delete icon.
        ' A column in the wrong place, or shown for the wrong kind, changes the string.
        Assert.Equal("colAblesedatum," & kindColumns & ",colAnmerkung,colDelete", VisibleColumns(Find(Of DataGridView)(f, "dgEingabe")))
        ' The meter-constant box appears only for electricity meters.
        Assert.Equal(art = ZaehlerArt.Strom, Find(Of TextBox)(f, "lbZaehlerkonstante").Visible)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_AddAppendsAnEmptyRow()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Erdgas, "1", "105", "2")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        ' Meter 105 has no entry for last year, so the grid opens empty.
        Assert.Equal(0, grid.Rows.Count)
        Find(Of Button)(f, "cmdAdd").PerformClick()
        Assert.Equal(1, grid.Rows.Count)
        ' Add writes the new row to the table at once, with building, group and an open flag.
        ' Single fails if it wrote none or two.
        Dim row = Entries(ds, "105", Year).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("1", row("ebbid").ToString())
        Assert.Equal("2", row("gruppe").ToString())
        Assert.False(CBool(row("abgeschlossen")))
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_EditsAblesedatumWithTheCalendar()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        Dim editor As Control = Nothing
        Try
            editor = BeginEdit(grid, "colAblesedatum", 0)
            ' The date column edits through a calendar control derived from DateTimePicker, not
            ' through a TextBox.
            Assert.Equal("CalendarEditingControl", editor.GetType().Name)
            DirectCast(editor, DateTimePicker).Value = New Date(CInt(Year), 11, 30)
            grid.EndEdit()
            ' Only the date part is compared, since the picker may carry a time of day.
            Assert.Equal(New Date(CInt(Year), 11, 30), CDate(grid.Rows(0).Cells("colAblesedatum").Value).Date)
            Find(Of Button)(f, "cmdSave").PerformClick()
            Assert.Equal(New Date(CInt(Year), 11, 30), CDate(Entries(ds, "103", Year).Rows(0)("ablesedatum")).Date)
        Finally
            ' Any edit still open is cancelled, so Close runs without a pending cell value.
            grid.CancelEdit()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FEingabe_EditsZaehlerstandAndSavesIt()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        ' Traced key by key: "1" is kept, "x" dropped, "234" kept, "." refused with the warning,
        ' "," kept, "5" kept, and the second "," dropped silently. The text "1234,5" then shows as
        ' "1.234,5" after EndEdit.
        EditCell(grid, "colZaehlerstand", 0, "1x234.,5,")
        Assert.Equal("1.234,5", grid.Rows(0).Cells("colZaehlerstand").Value)
        Assert.Equal({CommaWarning}, Messages)
        ' An edit enables saving; a successful save disables it again until the next change.
        Assert.True(Find(Of Button)(f, "cmdSave").Enabled)
        Find(Of Button)(f, "cmdSave").PerformClick()
        Assert.Equal("1.234,5", Entries(ds, "103", Year).Rows(0)("zaehlerstand"))
        Assert.Equal({CommaWarning, "Speichern erfolgreich"}, Messages)
        Assert.False(Find(Of Button)(f, "cmdSave").Enabled)
        f.Close()
    End Sub

    ''' <summary>Status and remark are set in the review (opened from FAuslesen) and go into
    ''' every row of the meter and year.</summary>
    <Fact>
    Public Sub FEingabe_SaveWritesStatusAndRemarkIntoEveryRow()
        Dim ds = FreshDatabase()
        ' Meter 101 has two entries for last year, and both must take the status and remark.
        Dim f = OpenEingabe(ds, ZaehlerArt.Fernwaerme, "1", "101", "1", mode:=AnzeigeEnum.InterneEingabeAuslesen)
        Assert.Equal(2, Find(Of DataGridView)(f, "dgEingabe").Rows.Count)
        Find(Of ComboBox)(f, "cmbStatus").SelectedItem = "Bearbeitung"
        Find(Of TextBox)(f, "tbBemerkung").Text = "Rückfrage Zählerstand"
        Find(Of Button)(f, "cmdSave").PerformClick()
        Dim stored = Entries(ds, "101", Year)
        Assert.Equal(2, stored.Rows.Count)
        Assert.All(stored.Rows.Cast(Of DataRow)(), Sub(r)
                                                         Assert.Equal("Bearbeitung", r("status"))
                                                         Assert.Equal("Rückfrage Zählerstand", r("bemerkung"))
                                                     End Sub)
        Assert.Equal({"Speichern erfolgreich"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_DeleteAsksAndRemovesTheRow()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        ' No Yes is queued yet, so the question is shown but not confirmed and the row stays. The
        ' second click, answered Yes, deletes it.
        ClickCell(grid, "colDelete", 0)
        Assert.Equal(1, Entries(ds, "103", Year).Rows.Count)
        Answer(DialogResult.Yes)
        ClickCell(grid, "colDelete", 0)
        Assert.Equal(0, Entries(ds, "103", Year).Rows.Count)
        Assert.Equal(0, grid.Rows.Count)
        Assert.Equal({"Wollen Sie den Eintrag wirklich löschen?", "Wollen Sie den Eintrag wirklich löschen?", "Löschen erfolgreich"}, Messages)
        f.Close()
    End Sub

    ''' <summary>Acknowledged entries (101) and a user without write right keep their rows.</summary>
    <Theory>
    <InlineData("101", "True", 2)>
    <InlineData("103", "False", 1)>
    Public Sub FEingabe_DeleteOnlyUnlockedWithWriteRight(zaehlerId As String, writeRight As String, count As Integer)
        Dim ds = FreshDatabase()
        ' The write right is read from the host settings as text; "False" takes it away.
        TORTERIO.HostSettings.Values("Policy.EnergiemanagementExterneEingabe.AllowWrite") = writeRight
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", zaehlerId, "20")
        Answer(DialogResult.Yes)
        ' Yes is queued, yet no question appears and Messages stays empty. An acknowledged entry
        ' or a missing write right stops the delete before it asks.
        ClickCell(Find(Of DataGridView)(f, "dgEingabe"), "colDelete", 0)
        Assert.Equal(count, Entries(ds, zaehlerId, Year).Rows.Count)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_AcknowledgeLocksTheEntries()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        ' Yes confirms the acknowledgement question.
        Answer(DialogResult.Yes)
        Find(Of Button)(f, "cmdQuittieren").PerformClick()
        Dim row = Entries(ds, "103", Year).Rows(0)
        Assert.True(CBool(row("abgeschlossen")))
        ' Acknowledging sets the flag and the status Offen. It also locks the grid and the Add and
        ' acknowledge buttons, while the revoke button becomes usable.
        Assert.Equal("Offen", row("status"))
        Assert.True(Find(Of DataGridView)(f, "dgEingabe").ReadOnly)
        Assert.False(Find(Of Button)(f, "cmdAdd").Enabled)
        Assert.False(Find(Of Button)(f, "cmdQuittieren").Enabled)
        Assert.True(Find(Of Button)(f, "cmdQuittierungAufheben").Enabled)
        Assert.Equal({"Wollen Sie die Daten wirklich quittieren?"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_AcknowledgeWithoutRowsOffersAnEmptyRow()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Erdgas, "1", "105", "2")
        ' Two Yes answers: one for the acknowledgement, one for the offer that follows when no
        ' entry exists.
        Answer(DialogResult.Yes, DialogResult.Yes)
        Find(Of Button)(f, "cmdQuittieren").PerformClick()
        ' The accepted offer leaves exactly one entry, acknowledged, and one grid row.
        Dim row = Entries(ds, "105", Year).Rows.Cast(Of DataRow)().Single()
        Assert.True(CBool(row("abgeschlossen")))
        Assert.Equal(1, Find(Of DataGridView)(f, "dgEingabe").Rows.Count)
        Assert.Equal(2, Messages.Count)
        Assert.StartsWith("Es wurden noch keine Daten eingegeben.", Messages(1))
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_RevokeUnlocksTheEntries()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Fernwaerme, "1", "101", "1")
        Dim revoke = Find(Of Button)(f, "cmdQuittierungAufheben")
        ' Meter 101 is acknowledged, so the revoke button is shown and usable as soon as the form
        ' opens.
        Assert.True(revoke.Visible AndAlso revoke.Enabled)
        Answer(DialogResult.Yes)
        revoke.PerformClick()
        ' Every entry of the meter and year is unlocked, not only the first.
        Assert.All(Entries(ds, "101", Year).Rows.Cast(Of DataRow)(), Sub(r) Assert.False(CBool(r("abgeschlossen"))))
        Assert.False(Find(Of DataGridView)(f, "dgEingabe").ReadOnly)
        Assert.True(Find(Of Button)(f, "cmdAdd").Enabled)
        Assert.False(revoke.Enabled)
        Assert.Equal({"Wollen Sie die Quittierung wirklich aufheben", "Quittierung aufgehoben"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_CloseWithUnsavedChangesAsksAndSaves()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        ' Typed without separators, the value is stored formatted as "1.600".
        EditCell(Find(Of DataGridView)(f, "dgEingabe"), "colZaehlerstand", 0, "1600")
        Answer(DialogResult.Yes)
        ' Closing with an unsaved edit asks first, and Yes saves before closing. The form ends up
        ' hidden and still has to be disposed.
        Find(Of Button)(f, "cmdClose").PerformClick()
        Assert.StartsWith("Daten wurden noch nicht gespeichert.", Messages(0))
        Assert.Equal("1.600", Entries(ds, "103", Year).Rows(0)("zaehlerstand"))
        Assert.False(f.Visible)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub FEingabe_FinishSavesAndCloses()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        EditCell(Find(Of DataGridView)(f, "dgEingabe"), "colZaehlerstand", 0, "1700")
        ' Finishing saves without asking and closes the form.
        Find(Of Button)(f, "cmdAbschliessen").PerformClick()
        Assert.Equal("1.700", Entries(ds, "103", Year).Rows(0)("zaehlerstand"))
        Assert.False(f.Visible)
        Assert.Equal({"Speichern erfolgreich"}, Messages)
        f.Dispose()
    End Sub

    ''' <summary>Every kind saves the values of its own columns (a new row of this year).</summary>
    <Theory>
    <InlineData(ZaehlerArt.Fernwaerme, "1", "101", "1")>
    <InlineData(ZaehlerArt.Erdgas, "1", "105", "2")>
    <InlineData(ZaehlerArt.Oel, "3", "301", "3333")>
    <InlineData(ZaehlerArt.Strom, "1", "102", "10")>
    <InlineData(ZaehlerArt.Wasser, "1", "103", "20")>
    <InlineData(ZaehlerArt.Holz, "3", "302", "3")>
    <InlineData(ZaehlerArt.Motoren, "4", "401", "30")>
    Public Sub FEingabe_SaveWritesTheColumnsOfEachKind(art As ZaehlerArt, ebbId As String, zaehlerId As String, gruppe As String)
        Dim ds = FreshDatabase()
        Dim jahr = CStr(Now.Year)
        Dim f = OpenEingabe(ds, art, ebbId, zaehlerId, gruppe, jahr)
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        Find(Of Button)(f, "cmdAdd").PerformClick()
        Dim expected As New Dictionary(Of String, String)
        Dim n = 0
        ' Takes the visible bound columns except the date, which has its own test. n gives each
        ' column a different value (11, 22, 33 and so on), so a value saved into a neighbouring
        ' column fails the comparison.
        For Each col In grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible AndAlso c.DataPropertyName <> "" AndAlso c.Name <> "colAblesedatum").ToList()
            n += 1
            If TypeOf col Is DataGridViewComboBoxColumn Then
                ' Combo columns take "Ja" directly, since typing does not apply to them.
                grid.Rows(0).Cells(col.Name).Value = "Ja"
                expected(col.DataPropertyName) = "Ja"
            Else
                EditCell(grid, col.Name, 0, CStr(n * 11))
                ' The expected text is read back from the cell after EndEdit, so the stored value
                ' must match the formatted display, not the raw keys.
                expected(col.DataPropertyName) = Convert.ToString(grid.Rows(0).Cells(col.Name).Value)
            End If
        Next
        Find(Of Button)(f, "cmdSave").PerformClick()
        Dim row = Entries(ds, zaehlerId, jahr).Rows(0)
        For Each kv In expected
            ' One loop covers several columns, so the message names the column and both values.
            Assert.True(kv.Value = Convert.ToString(row(kv.Key)), kv.Key & ": expected " & kv.Value & ", stored " & Convert.ToString(row(kv.Key)))
        Next
        Assert.Equal({"Speichern erfolgreich"}, Messages)
        f.Close()
    End Sub

    <Theory>
    <InlineData("12a3", "123", 0)>
    <InlineData("1.5", "15", 1)>
    <InlineData("1,5,3", "1,53", 0)>
    <InlineData("1,5.3", "1,53", 0)>
    Public Sub FEingabe_ZaehlerstandTakesDigitsAndOneComma(keys As String, text As String, warnings As Integer)
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim box = DirectCast(BeginEdit(Find(Of DataGridView)(f, "dgEingabe"), "colZaehlerstand", 0), TextBox)
        box.Text = ""
        TypeKeys(box, keys)
        Assert.Equal(text, box.Text)
        Assert.Equal(Enumerable.Repeat(CommaWarning, warnings), Messages)
        f.Close()
    End Sub

    <Theory>
    <InlineData("12345", "12.345")>
    <InlineData("1234,5", "1.234,5")>
    <InlineData("1.234,5", "1.234,5")>
    <InlineData("", "")>
    Public Sub FEingabe_ZaehlerstandIsFormattedAfterEdit(typed As String, shown As String)
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        ' Setting Text directly skips the key filter, so only the formatting at EndEdit is tested.
        ' Whole numbers get thousands points, a decimal comma is kept, already formatted text
        ' stays as it is, and empty stays empty without a message.
        BeginEdit(grid, "colZaehlerstand", 0).Text = typed
        grid.EndEdit()
        Assert.Equal(shown, Convert.ToString(grid.Rows(0).Cells("colZaehlerstand").Value))
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>The key filter belongs to Zählerstand: other text columns, edited after it in
    ''' the same grid, still take letters.</summary>
    <Fact>
    Public Sub FEingabe_KeyFilterStaysOnZaehlerstand()
        ' The grid can reuse one TextBox editing control for its text columns. A key handler
        ' attached while editing Zählerstand would then also filter the remark unless it is
        ' limited to that column.
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        Dim grid = Find(Of DataGridView)(f, "dgEingabe")
        EditCell(grid, "colZaehlerstand", 0, "1600")
        EditCell(grid, "colAnmerkung", 0, "Zählertausch")
        Assert.Equal("Zählertausch", grid.Rows(0).Cells("colAnmerkung").Value)
        f.Close()
    End Sub

    ''' <summary>Read-only as FAuslesen opens it; in the panel's mode acknowledged entries lock
    ''' the form, open ones do not.</summary>
    <Fact>
    Public Sub FEingabe_ReviewModeIsReadOnly()
        Dim ds = FreshDatabase()
        ' In review mode the grid is read-only and Add is hidden, but the status box stays usable.
        Dim f = OpenEingabe(ds, ZaehlerArt.Strom, "1", "102", "10", mode:=AnzeigeEnum.InterneEingabeAuslesen)
        Assert.True(Find(Of DataGridView)(f, "dgEingabe").ReadOnly)
        Assert.False(Find(Of Button)(f, "cmdAdd").Visible)
        Assert.False(Find(Of Button)(f, "cmdQuittieren").Enabled)
        Assert.True(Find(Of ComboBox)(f, "cmbStatus").Enabled)
        ' A revoke reloads the entries; the review stays read-only.
        Answer(DialogResult.Yes)
        Find(Of Button)(f, "cmdQuittierungAufheben").PerformClick()
        Assert.True(Find(Of DataGridView)(f, "dgEingabe").ReadOnly)
        Assert.False(Find(Of Button)(f, "cmdQuittieren").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub FEingabe_QuittierenRefusedWhileUnsaved()
        Dim ds = FreshDatabase()
        Dim f = OpenEingabe(ds, ZaehlerArt.Wasser, "1", "103", "20")
        EditCell(Find(Of DataGridView)(f, "dgEingabe"), "colZaehlerstand", 0, "1600")
        ' With an unsaved edit, acknowledging is refused with a message and the entry stays open.
        ' No answer is queued because no question is asked.
        Find(Of Button)(f, "cmdQuittieren").PerformClick()
        Assert.Equal({"Änderungen wurden noch nicht gespeichert."}, Messages)
        Assert.False(CBool(Entries(ds, "103", Year).Rows(0)("abgeschlossen")))
        f.Close()
    End Sub

#End Region

#Region "FAuslesen"

    <Fact>
    Public Sub DataEntryButton_OpensFAuslesen()
        FreshDatabase()
        ' The panel is shown in a host form, closed through ParentForm at the end.
        Dim panel = ShowPanel()
        Find(Of Button)(panel, "cmdDatenEingabe").PerformClick()
        Application.DoEvents()
        ' The button does not return the form it opens, so the form is looked up among the open
        ' forms.
        Dim f = OpenForm("FAuslesen")
        Assert.NotNull(f)
        Assert.Equal("EBB-Gebäudepool", Find(Of TreeView)(f, "trvPool").Nodes(0).Text)
        Assert.Empty(Messages)
        f.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_TreeHoldsGroupsTypesAndBuildings()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        Dim tree = Find(Of TreeView)(f, "trvPool")
        ' Leaves are nodes without children. Both sides are sorted, so only which paths exist is
        ' checked, not the tree's own order; the paths are joined with the tree's "\" separator.
        Dim leaves = AllNodes(tree.Nodes).Where(Function(n) n.Nodes.Count = 0).Select(Function(n) n.FullPath).OrderBy(Function(p) p).ToList()
        Assert.Equal({"EBB-Gebäudepool\Kindergarten\Kindergarten Sonnenschein",
                      "EBB-Gebäudepool\Schule\Mittelschule\Mittelschule Nord",
                      "EBB-Gebäudepool\Schule\Volksschule\Volksschule Am Bach",
                      "EBB-Gebäudepool\Sportstätte\Sporthalle",
                      "EBB-Gebäudepool\Verwaltung\Amtsgebäude\Rathaus Musterstadt",
                      "EBB-Gebäudepool\Verwaltung\Bauhof\Bauhof"}.OrderBy(Function(p) p), leaves)
        ' All groups hang under a single root.
        Assert.Equal(1, tree.Nodes.Count)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_ListsAcknowledgedEntriesByYearAndStatus()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        ' The root lists every building. By default the list shows acknowledged entries of last
        ' year, here two buildings.
        SelectNode(Find(Of TreeView)(f, "trvPool"), "EBB-Gebäudepool")
        Dim list = Find(Of DataGridView)(f, "dgAbgeschlossen")
        Assert.Equal({"Rathaus Musterstadt", "Volksschule Am Bach"}, Column(list, "colEBB").OrderBy(Function(x) x))
        Assert.All(Column(list, "colJahr"), Sub(j) Assert.Equal(Year, j))
        Assert.Equal("Anzahl: 2", Find(Of Label)(f, "lbFilter").Text)
        ' Changing the year and then the boxes reloads the list for the year before; with only
        ' Abgeschlossen ticked, the same two buildings show.
        Find(Of NumericUpDown)(f, "tbJahr").Value = CInt(Year) - 1
        SetStatusBoxes(f, False, False, True)
        Assert.Equal({"Rathaus Musterstadt", "Volksschule Am Bach"}, Column(list, "colEBB").OrderBy(Function(x) x))
        Assert.All(Column(list, "colJahr"), Sub(j) Assert.Equal(CStr(CInt(Year) - 1), j))
        ' With no box ticked the list is empty and the count is 0, rather than showing the
        ' unfiltered list.
        SetStatusBoxes(f, False, False, False)
        Assert.Equal(0, list.Rows.Count)
        Assert.Equal("Anzahl: 0", Find(Of Label)(f, "lbFilter").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>The status boxes filter the list (by building) and a building's acknowledged
    ''' meters: Rathaus has 101 Abgeschlossen and 104 Offen, Mittelschule Nord 301
    ''' Abgeschlossen and 302 Bearbeitung, Volksschule 201/202 Offen.</summary>
    <Theory>
    <InlineData(True, False, False, "1,2", "104")>
    <InlineData(False, True, False, "3", "302")>
    <InlineData(False, False, True, "1,3", "101,301")>
    <InlineData(True, True, False, "1,2,3", "104,302")>
    <InlineData(True, False, True, "1,2,3", "101,104,301")>
    <InlineData(False, True, True, "1,3", "101,301,302")>
    <InlineData(True, True, True, "1,2,3", "101,104,301,302")>
    <InlineData(False, False, False, "", "")>
    Public Sub FAuslesen_StatusBoxesSelectListAndMeters(offen As Boolean, bearbeitung As Boolean, abgeschlossen As Boolean, ebbIds As String, meterIds As String)
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        Dim tree = Find(Of TreeView)(f, "trvPool")
        SelectNode(tree, "EBB-Gebäudepool")
        ' Ticking all boxes first sets each box of the case from a known state. A box already at
        ' its target value would raise no CheckedChanged.
        SetStatusBoxes(f, True, True, True)
        SetStatusBoxes(f, offen, bearbeitung, abgeschlossen)
        Dim ids = Column(Find(Of DataGridView)(f, "dgAbgeschlossen"), "colEbbID").Distinct().OrderBy(Function(x) x)
        ' Example: Offen with Abgeschlossen lists buildings 1, 2 and 3. Offen brings 104 of
        ' building 1 and 201/202 of building 2, and Abgeschlossen brings 101 and 301.
        Assert.Equal(ebbIds, String.Join(",", ids))
        Dim meters As New List(Of String)
        For Each building In {"Rathaus Musterstadt", "Mittelschule Nord"}
            ' Each building is selected in turn and its meter grid read before the next selection
            ' replaces it.
            SelectNode(tree, building)
            meters.AddRange(Column(Find(Of DataGridView)(f, "dgZaehler"), "colZaehlerID"))
        Next
        Assert.Equal(meterIds, String.Join(",", meters.OrderBy(Function(x) x)))
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_TypeNodeListsOnlyItsType()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SetStatusBoxes(f, True, True, True)
        ' No building is named "Mittelschule", so SelectNode picks the type node, which must list
        ' only buildings of that type.
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Mittelschule")
        Assert.Equal({"Mittelschule Nord"}, Column(Find(Of DataGridView)(f, "dgAbgeschlossen"), "colEBB"))
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_SelectingABuildingShowsMetersReferenceSizesAndInfo()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SetStatusBoxes(f, True, True, True)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Mittelschule Nord")
        ' Selecting a building fills the meter grid, the reference sizes with a sum row, and the
        ' info fields.
        Assert.Equal({"301", "302"}, Column(Find(Of DataGridView)(f, "dgZaehler"), "colZaehlerID").OrderBy(Function(x) x))
        Dim bez = Find(Of DataGridView)(f, "dgBezugsgroessen")
        Assert.Equal({"Schulgebäude", "SUMME:"}, Column(bez, "colBenennung"))
        ' The sum row shows totals with thousands points and two decimals. With one reference size
        ' the totals equal its values, so "3,4" shows as "3,40".
        Assert.Equal("3.050,00", bez.Rows(1).Cells("colBehbrutto").FormattedValue)
        Assert.Equal("10.370,00", bez.Rows(1).Cells("colBehVol").FormattedValue)
        Assert.Equal("3,40", bez.Rows(1).Cells("colLichteBruttoFlaeche").FormattedValue)
        ' The status box and changed-by field show the state of the building's reference sizes.
        ' These are acknowledged, so their revoke button is enabled.
        Assert.Equal("Offen", Find(Of ComboBox)(f, "cmbStatus").Text)
        Assert.Equal("Muster Max", Find(Of TextBox)(f, "tbGeaendertVonBezug").Text)
        Assert.True(Find(Of Button)(f, "cmdQuittierungBezugAufheben").Enabled)
        Assert.Equal("Mittelschule Nord", Find(Of TextBox)(f, "tbWirtschaftskoerper").Text)
        Assert.Equal("Nordstraße 12", Find(Of TextBox)(f, "tbStrasse").Text)
        Assert.Equal("0732 7070-300", Find(Of TextBox)(f, "tbTel").Text)
        Assert.Equal("Muster Max", Find(Of TextBox)(f, "tbErsteVerantwortlicher").Text)
        Assert.Equal("0732 7070 / 1234", Find(Of TextBox)(f, "tbErsterTel").Text)
        Assert.Equal("gebaeudeverwaltung@musterstadt.at", Find(Of TextBox)(f, "tbEmail").Text)
        Assert.Equal("Gruber Franz", Find(Of TextBox)(f, "tbZweiterVerantwortlicher").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>The master address of the Liegenschaft only for a building with one link whose
    ''' Liegenschaft/object pair no other building shares; else the building's own.</summary>
    <Theory>
    <InlineData("Rathaus Musterstadt", "Stadtgemeinde Musterstadt - Rathaus", "Hauptplatz 1")>
    <InlineData("Mittelschule Nord", "Mittelschule Nord", "Nordstraße 12")>
    <InlineData("Bauhof", "Bauhof", "Industriestraße 40")>
    <InlineData("Volksschule Am Bach", "Volksschule Am Bach", "Schulgasse 5")>
    Public Sub FAuslesen_InfoTakesTheMasterAddressOfAUniqueLink(building As String, name As String, street As String)
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), building)
        Assert.Equal(name, Find(Of TextBox)(f, "tbWirtschaftskoerper").Text)
        Assert.Equal(street, Find(Of TextBox)(f, "tbStrasse").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_ClickingAListedRowSelectsItsBuilding()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        Dim tree = Find(Of TreeView)(f, "trvPool")
        SelectNode(tree, "EBB-Gebäudepool")
        SetStatusBoxes(f, True, True, True)
        Dim list = Find(Of DataGridView)(f, "dgAbgeschlossen")
        Dim row = RowOf(list, "colEBB", "Mittelschule Nord")
        ' Calls the grid's protected OnCellClick, as a mouse click would, on the name cell of that
        ' row.
        Invoke(list, "OnCellClick", New DataGridViewCellEventArgs(list.Columns("colEBB").Index, row))
        Application.DoEvents()
        ' The click selects the building in the tree, and that selection loads its meters and
        ' info.
        Assert.Equal("Mittelschule Nord", tree.SelectedNode.Text)
        Assert.Equal({"301", "302"}, Column(Find(Of DataGridView)(f, "dgZaehler"), "colZaehlerID").OrderBy(Function(x) x))
        Assert.Equal("Nordstraße 12", Find(Of TextBox)(f, "tbStrasse").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_StatusOfReferenceSizesIsSaved()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Mittelschule Nord")
        ' The status box belongs to the reference-size tab, so the tab is shown first; cmdAdd
        ' saves the chosen status.
        ShowTab(f, "tpBezug")
        Find(Of ComboBox)(f, "cmbStatus").SelectedItem = "Bearbeitung"
        Find(Of Button)(f, "cmdAdd").PerformClick()
        Assert.Equal("Bearbeitung", Rows(ds, "select status from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 3 and jahr = @p0", Year).Rows(0)(0))
        ' Only last year's rows change; the year before keeps its status.
        Assert.Equal("Abgeschlossen", Rows(ds, "select status from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 3 and jahr = @p0", CStr(CInt(Year) - 1)).Rows(0)(0))
        Assert.Equal({"Status geändert"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_RevokesTheAcknowledgementOfReferenceSizes()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Mittelschule Nord")
        ShowTab(f, "tpBezug")
        Dim revoke = Find(Of Button)(f, "cmdQuittierungBezugAufheben")
        revoke.PerformClick()
        ' Revoking clears the flag of last year's rows and disables the button.
        Assert.False(CBool(Rows(ds, "select abgeschlossen from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid = 3 and jahr = @p0", Year).Rows(0)(0)))
        Assert.False(revoke.Enabled)
        ' After revoking, only the sum row is left in the reference-size grid.
        Assert.Equal({"SUMME:"}, Column(Find(Of DataGridView)(f, "dgBezugsgroessen"), "colBenennung"))
        Assert.Equal({"Quittierung aufgehoben"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_DocumentLinkOpensTheMetersDocuments()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SetStatusBoxes(f, True, True, True)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Rathaus Musterstadt")
        Dim meters = Find(Of DataGridView)(f, "dgZaehler")
        Dim row = RowOf(meters, "colZaehlerID", "101")
        Assert.Equal("Dokument hinzufügen (1)", meters.Rows(row).Cells("colDokument").Value)
        Dim description As String = Nothing
        ' The document dialog is caught when it opens and its Description read by reflection,
        ' since the click returns no handle to it.
        OnDialog("FDoc", Sub(d) description = CStr(d.GetType().GetProperty("Description").GetValue(d)))
        ClickCell(meters, "colDokument", row)
        Assert.NotNull(description)
        Assert.Contains("Kategorie: 1745", description)
        Assert.Contains("Wort: 10", description)
        Assert.Contains("Schlüssel: 101", description)
        Assert.Contains("Schreibrecht: True", description)
        ' The document's term covers the whole selected year, from its first to its last day.
        Assert.Contains("Laufzeit: 01.01." & Year & " - 31.12." & Year, description)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FAuslesen_EditIconOpensTheReadOnlyEntryForm()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SetStatusBoxes(f, True, True, True)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "Rathaus Musterstadt")
        Dim meters = Find(Of DataGridView)(f, "dgZaehler")
        ' The edit icon opens FEingabe in review mode for that meter.
        ClickCell(meters, "colEdit", RowOf(meters, "colZaehlerID", "101"))
        Application.DoEvents()
        ' FEingabe is looked up among the open forms; Finally closes it and FAuslesen even if an
        ' assertion fails.
        Dim entry = OpenForm("FEingabe")
        Assert.NotNull(entry)
        Try
            Dim grid = Find(Of DataGridView)(entry, "dgEingabe")
            Assert.Equal(2, grid.Rows.Count)
            Assert.True(grid.ReadOnly)
            Assert.False(Find(Of Button)(entry, "cmdAdd").Visible)
            Assert.Equal("Abgeschlossen", Find(Of ComboBox)(entry, "cmbStatus").Text)
            Assert.Empty(Messages)
        Finally
            entry.Close()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FAuslesen_FilterBoxFiltersTheList()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "EBB-Gebäudepool")
        SetStatusBoxes(f, True, True, True)
        Dim list = Find(Of DataGridView)(f, "dgAbgeschlossen")
        ' With all three boxes ticked, three buildings are listed.
        Assert.Equal(3, list.Rows.Count)
        Dim box = Find(Of TextBox)(f, "txtFilter")
        box.Focus()
        ' With the box focused, setting Text filters at once; clearing it restores the full list
        ' and count.
        box.Text = "Mittel"
        Assert.Equal({"Mittelschule Nord"}, Column(list, "colEBB"))
        Assert.Equal("Anzahl: 1", Find(Of Label)(f, "lbFilter").Text)
        box.Text = ""
        Assert.Equal(3, list.Rows.Count)
        Assert.Equal("Anzahl: 3", Find(Of Label)(f, "lbFilter").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>A key in the filter box starts the search after a pause: OnTimer filters the
    ''' list once the 250 ms timer finds the last key 100 ms old.</summary>
    <Fact>
    Public Sub FAuslesen_SearchRunsAfterATypingPause()
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "EBB-Gebäudepool")
        SetStatusBoxes(f, True, True, True)
        Dim list = Find(Of DataGridView)(f, "dgAbgeschlossen")
        Dim box = Find(Of TextBox)(f, "txtFilter")
        box.Focus()
        box.Text = "Volks"
        ' Reloading the list by a status box drops the filter; the next key brings it back.
        Find(Of CheckBox)(f, "chkBearbeitung").Checked = False
        ' The text is still in the box, but all three buildings show again.
        Assert.Equal(3, list.Rows.Count)
        ' End changes no text; the key only stamps the time the timer waits on.
        Invoke(box, "OnKeyDown", New KeyEventArgs(Keys.End))
        ' The private key time is read by name and stays set until the timer has used it.
        Assert.True(Member(Of DateTime?)(f, "m_lastKeytime").HasValue)
        Assert.Equal(3, list.Rows.Count)
        ' 500 ms gives the 250 ms timer at least one tick after the key is 100 ms old.
        Pump(500)
        ' The timer clears the key time when it filters, so the filter runs once per pause.
        Assert.False(Member(Of DateTime?)(f, "m_lastKeytime").HasValue)
        Assert.Equal({"Volksschule Am Bach"}, Column(list, "colEBB"))
        Assert.Equal("Anzahl: 1", Find(Of Label)(f, "lbFilter").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>Characters that would end a filter expression are refused with the search
    ''' box's message, not an error.</summary>
    <Theory>
    <InlineData("O'Neil")>
    <InlineData("#1")>
    Public Sub FAuslesen_FilterRefusesSpecialCharacters(text As String)
        Dim ds = FreshDatabase()
        Dim f = OpenAuslesen(ds)
        SelectNode(Find(Of TreeView)(f, "trvPool"), "EBB-Gebäudepool")
        Dim box = Find(Of TextBox)(f, "txtFilter")
        box.Focus()
        box.Text = text
        ' The key and the pump run the timer's filter on the text.
        Invoke(box, "OnKeyDown", New KeyEventArgs(Keys.End))
        Pump(500)
        ' Contains, not Equal, so other messages may come with the refusal.
        Assert.Contains("Suchfeld darf keine Sonderzeichen beinhalten!", Messages)
        f.Close()
    End Sub

    ''' <summary>The group rule of the type tree: a type named like its group is a group under
    ''' the root; another type hangs under the type named like its group, else under the root.</summary>
    <Theory>
    <InlineData("Gymnasium", "Schule", "EBB-Gebäudepool\Schule\Gymnasium")>
    <InlineData("Hort", "Kinderbetreuung", "EBB-Gebäudepool\Hort")>
    <InlineData("Sport und Freizeit", "Sport und Freizeit", "EBB-Gebäudepool\Sport und Freizeit")>
    <InlineData("Lager", Nothing, "EBB-Gebäudepool\Lager")>
    Public Sub FAuslesen_TreeGroupRule(name As String, gruppe As String, path As String)
        Dim ds = FreshDatabase()
        ' Adds type 50 with the case's name and group; a missing group is stored as null.
        ds.ExcecuteNonQuery("insert into T_EM_EBBTYP (typ_id, typbezeichnung, typgruppe) values (50, @p0, @p1)",
                            {ds.GetNewParameter("@p0", name), ds.GetNewParameter("@p1", If(gruppe, CObj(DBNull.Value)))})
        Dim f = OpenAuslesen(ds)
        Assert.Empty(Messages)
        Dim nodes = AllNodes(Find(Of TreeView)(f, "trvPool").Nodes).ToList()
        ' Single also fails if the rule placed the type in two places.
        Assert.Equal(path, nodes.Single(Function(n) n.Text = name).FullPath)
        Dim sport = nodes.Single(Function(n) n.Text = "Sportstätte").FullPath
        ' Sportstätte's group names the new type only in the third case, so only there does it
        ' move below that type; otherwise it stays under the root.
        Assert.Equal(If(name = "Sport und Freizeit", "EBB-Gebäudepool\Sport und Freizeit\Sportstätte", "EBB-Gebäudepool\Sportstätte"), sport)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    ''' <summary>A read right that cannot be read counts as none.</summary>
    <Theory>
    <InlineData("False")>
    <InlineData("unlesbar")>
    Public Sub FAuslesen_TreeLeavesOutBuildingsWithoutReadRight(readRight As String)
        Dim ds = FreshDatabase()
        ' The group level and the read right per Liegenschaft are host settings; the right is
        ' keyed by the Liegenschaft ID after "@".
        TORTERIO.HostSettings.Values("Policy.EnergiemanagementExterneEingabe.GroupLevel") = "200"
        TORTERIO.HostSettings.Values("Policy.EnergiemanagementExterneEingabe@100002.AllowRead") = readRight
        Dim f = OpenAuslesen(ds)
        ' With that right not readable as True, the Volksschule must vanish, while the
        ' Mittelschule, which has no such setting, stays.
        Dim names = AllNodes(Find(Of TreeView)(f, "trvPool").Nodes).Select(Function(n) n.Text).ToList()
        Assert.DoesNotContain("Volksschule Am Bach", names)
        Assert.Contains("Mittelschule Nord", names)
        f.Close()
    End Sub

#End Region

#Region "MeterNumberForm"

    <Theory>
    <InlineData("Strom", "10")>
    <InlineData("Öl/Flüssiggas", "3333")>
    Public Sub MeterNumberForm_CreatesAnEntryForGroupAndYear(typ As String, gruppe As String)
        Dim ds = FreshDatabase()
        ' Building 1; save is disabled when the form opens.
        Dim f As New MeterNumberForm(ds, "1")
        f.Show()
        Assert.False(Find(Of Button)(f, "cmdSave").Enabled)
        Find(Of ComboBox)(f, "cmbGruppe").SelectedItem = typ
        ' Two years back, to show that the chosen year, not the default, is stored.
        Find(Of NumericUpDown)(f, "tbJahr").Value = Now.Year - 2
        Find(Of TextBox)(f, "TextBox1").Text = "ST-9001"
        Find(Of Button)(f, "cmdSave").PerformClick()
        ' The number typed into the box becomes the entry's zaehler_id, so the entry is looked up
        ' by "ST-9001".
        Dim row = Entries(ds, "ST-9001", CStr(Now.Year - 2)).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("1", row("ebbid").ToString())
        ' The group name maps to the stored group ID, so "Öl/Flüssiggas" becomes "3333".
        Assert.Equal(gruppe, row("gruppe"))
        Assert.Equal({"Zähler erfolgreich angelegt"}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub MeterNumberForm_EmptyNumberSavesNothing()
        Dim ds = FreshDatabase()
        Dim before = ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE")
        Dim f As New MeterNumberForm(ds, "1")
        f.Show()
        Find(Of ComboBox)(f, "cmbGruppe").SelectedItem = "Strom"
        ' Without a number, Save writes nothing and shows no message.
        Find(Of Button)(f, "cmdSave").PerformClick()
        Assert.Equal(before, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE"))
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Theory>
    <InlineData("Fernwärme", "1")>
    <InlineData("Erdgas", "2")>
    <InlineData("Strom", "10")>
    <InlineData("Wasser/Kanal", "20")>
    <InlineData("Holz/Kohle", "3")>
    <InlineData("Motor", "30")>
    Public Sub MeterNumberForm_GroupNameGivesGroupId(gruppe As String, id As String)
        Dim ds = FreshDatabase()
        Dim f As New MeterNumberForm(ds, "2")
        f.Show()
        Find(Of ComboBox)(f, "cmbGruppe").SelectedItem = gruppe
        Find(Of TextBox)(f, "TextBox1").Text = "NEU-1"
        Find(Of Button)(f, "cmdSave").PerformClick()
        ' The year is not set here, so the entry lands in the form's default year, last year.
        Assert.Equal(id, Entries(ds, "NEU-1", Year).Rows(0)("gruppe"))
        f.Close()
    End Sub

#End Region

#Region "FOrdnerAngelegt, PnrLiegForm"

    ''' <summary>
    ''' The root below which the folder check and the document moves work.
    ''' </summary>
    Private Const DocumentRoot As String = "L:\FM_VIEW\GBM"

    <Fact>
    Public Sub FolderMenu_ListsLiegenschaftenWithoutFolder()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim ids As List(Of String) = Nothing
        ' The dialog is read from a callback when it opens, since the menu item does not return
        ' it.
        OnDialog("FOrdnerAngelegt", Sub(d) ids = Column(Find(Of DataGridView)(d, "dgEingabe"), "colLiegID"))
        Member(Of ToolStripMenuItem)(panel, "cmnuOrdner").PerformClick()
        ' Of the Liegenschaften, only 100005 and 100006 have no folder under the root.
        Assert.Equal({"100005", "100006"}, ids.OrderBy(Function(x) x))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

    ''' <summary>A Liegenschaft has its folder when a folder anywhere below the root starts with
    ''' its six-digit id.</summary>
    <Theory>
    <InlineData("Archiv/100005 Sporthalle", "100006")>
    <InlineData("100006", "100005")>
    <InlineData("1000051 Halle", "100006")>
    <InlineData("Sport 100005", "100005,100006")>
    <InlineData("10000", "100005,100006")>
    Public Sub FOrdnerAngelegt_SixDigitPrefixRule(folder As String, missing As String)
        Dim ds = FreshDatabase()
        ' Path.Combine keeps the "/" of the nested case, and Windows accepts both separators.
        Dim dir = Path.Combine(DocumentRoot, folder)
        ' The folder exists only for this case; Finally deletes it so the next case starts from
        ' the plain root.
        Directory.CreateDirectory(dir)
        Try
            Dim f As New FOrdnerAngelegt(ds)
            f.Show()
            Dim ids = Column(Find(Of DataGridView)(f, "dgEingabe"), "colLiegID")
            ' Closed before the assertions, so a failing assertion leaves no form open.
            f.Close()
            Assert.Equal(missing, String.Join(",", ids.OrderBy(Function(x) x)))
            Assert.Empty(Messages)
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ResponsibleMenu_ListsPersonsPerLiegenschaft()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim rows As List(Of String) = Nothing
        OnDialog("PnrLiegForm", Sub(d)
                                    Dim grid = Find(Of DataGridView)(d, "dgEingabe")
                                    ' Each row is joined as the Liegenschaft ID, then PNR, user
                                    ' name and identity for each of the two persons.
                                    rows = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|",
                                        {"colLiegID", "colPNR1", "colIxuser1", "colIdent1", "colPNR2", "colIxuser2", "colIdent2"}.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToList()
                                End Sub)
        Member(Of ToolStripMenuItem)(panel, "cmnuVerantw").PerformClick()
        Assert.NotNull(rows)
        ' Empty fields, such as a missing user name beside a filled identity or a missing second
        ' person, must appear as empty strings between the separators.
        Assert.Contains("100001|0004711|Muster Max|Muster Max|0004712|Berger Eva|Berger Eva", rows)
        Assert.Contains("100003|0004711|Muster Max|Muster Max|0004713||Gruber Franz", rows)
        Assert.Contains("100002|0004712|Berger Eva|Berger Eva|||", rows)
        Assert.Contains("100004|0004714|Lang Peter|Lang Peter|||", rows)
        Assert.Contains("100005|0004713||Gruber Franz|||", rows)
        ' No row lacks a first PNR, and the next line checks that rows are ordered by it.
        Assert.DoesNotContain(rows, Function(r) r.Split("|"c)(1) = "")
        Assert.Equal(rows.Select(Function(r) r.Split("|"c)(1)).OrderBy(Function(p) p), rows.Select(Function(r) r.Split("|"c)(1)))
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub

#End Region

#Region "FDokumenteVerschiebenEBB"

    Private Shared Function OpenDocumentMover(panel As EMExEinMain) As Form
        ' The context menu item opens the form, which is then found among the open forms.
        Member(Of ToolStripMenuItem)(panel, "cmnudokumente").PerformClick()
        Application.DoEvents()
        Return OpenForm("FDokumenteVerschiebenEBB")
    End Function

    Private Shared Function DocRow(grid As DataGridView, docId As Integer) As DataGridViewRow
        Return grid.Rows(RowOf(grid, "colDocID", CStr(docId)))
    End Function

    ''' <summary>A document whose rkv_id has no EBB part (5006) is listed without a new one.</summary>
    <Fact>
    Public Sub DocumentsMenu_ListsDocumentsWithOldAndNewRkvId()
        Dim ds = FreshDatabase()
        ds.ExcecuteNonQuery("insert into ixDoc (id, name, label, ext, path) values (5006, 'Altakt.pdf', 'Altakt', 'pdf', 'L:\FM_VIEW\GBM')")
        ds.ExcecuteNonQuery("insert into T_DOC_EXT (DocID, bezeichnung, CategoryID, WID, rkv_id) values (5006, 'Altakt', 1745, 10, 'ALTAKT')")
        Dim panel = ShowPanel()
        Dim f = OpenDocumentMover(panel)
        Assert.NotNull(f)
        Dim grid = Find(Of DataGridView)(f, "dgEbb")
        Assert.Equal({"5001", "5002", "5003", "5004", "5005", "5006"}, Column(grid, "colDocID").OrderBy(Function(x) x))
        Assert.Equal({"ALTAKT", ""}, {DocRow(grid, 5006).Cells("colalteRkvID").Value, DocRow(grid, 5006).Cells("colneueRkvID").Value})
        Dim moved = DocRow(grid, 5003)
        ' Building 3 now belongs to Liegenschaft 100003, so its document's new ID takes that
        ' prefix. The target is the ENERGIEMANAGEMENT folder below that Liegenschaft's folder.
        Assert.Equal("100002-3-301-2025", moved.Cells("colalteRkvID").Value)
        Assert.Equal("100003-3-301-2025", moved.Cells("colneueRkvID").Value)
        Assert.Equal(Path.Combine(Path.Combine(DocumentRoot, "100003"), "ENERGIEMANAGEMENT"), moved.Cells("colnachPfad").Value)
        Dim same = DocRow(grid, 5001)
        Assert.Equal("100001-1-101-2025", same.Cells("colneueRkvID").Value)
        ' A document whose ID does not change gets no target path and no selection offer.
        Assert.Equal("", same.Cells("colnachPfad").Value)
        Assert.Equal("", same.Cells("colAuswahl").Value)
        Dim orphan = DocRow(grid, 5004)
        Assert.Equal("", orphan.Cells("colneueRkvID").Value)
        ' A document with no new ID is offered for manual selection.
        Assert.Equal("Auswahl", orphan.Cells("colAuswahl").Value)
        Assert.Empty(Messages)
        f.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub FDokumenteVerschiebenEBB_FilterCheckboxShowsRowsToMove()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim f = OpenDocumentMover(panel)
        Dim grid = Find(Of DataGridView)(f, "dgEbb")
        Dim chk = Find(Of CheckBox)(f, "chkFilter")
        ' The check box narrows the list to documents whose ID changes, and the count label
        ' follows. Without 5006 there are five documents.
        chk.Checked = True
        Assert.Equal({"5003"}, Column(grid, "colDocID"))
        Assert.Equal("1", Find(Of Label)(f, "lbAnahl").Text)
        chk.Checked = False
        Assert.Equal(5, grid.Rows.Count)
        Assert.Equal("5", Find(Of Label)(f, "lbAnahl").Text)
        Assert.Empty(Messages)
        f.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub FDokumenteVerschiebenEBB_FilterBoxFiltersAfterItsDelay()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim f = OpenDocumentMover(panel)
        Dim grid = Find(Of DataGridView)(f, "dgEbb")
        Dim box = Find(Of TextBox)(f, "DataGridFilterBox1")
        box.Focus()
        ' The filter applies only after its delay, so all five rows remain before the pump.
        box.Text = "Heizöl"
        Assert.Equal(5, grid.Rows.Count)
        Pump(500)
        Assert.Equal({"5003"}, Column(grid, "colDocID"))
        Assert.Equal("1", Find(Of Label)(f, "lbAnahl").Text)
        Assert.Empty(Messages)
        f.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub FDokumenteVerschiebenEBB_SelectsAllAndNone()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim f = OpenDocumentMover(panel)
        Dim grid = Find(Of DataGridView)(f, "dgEbb")
        Member(Of ToolStripMenuItem)(f, "cmnuAlle").PerformClick()
        ' The context menu sets every row's check cell to True, then to False.
        Assert.All(grid.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(True, r.Cells("colCHK").Value))
        Member(Of ToolStripMenuItem)(f, "cmnuKeine").PerformClick()
        Assert.All(grid.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(False, r.Cells("colCHK").Value))
        Assert.Empty(Messages)
        f.Close()
        panel.ParentForm.Close()
    End Sub

    <Fact>
    Public Sub FDokumenteVerschiebenEBB_MovesTheFileAndUpdatesTheDocument()
        Dim ds = FreshDatabase()
        Dim source = Path.Combine("L:\FM_VIEW\GBM\100002\ENERGIEMANAGEMENT", "Lieferschein_Heizoel_2025.pdf")
        Dim targetRoot = Path.Combine(DocumentRoot, "100003")
        Dim targetDir = Path.Combine(targetRoot, "ENERGIEMANAGEMENT")
        Dim target = Path.Combine(targetDir, "Lieferschein_Heizoel_2025.pdf")
        ' The source file must exist and the target folder must not, so the move has to create it.
        Assert.True(File.Exists(source))
        Assert.False(Directory.Exists(targetRoot))
        Dim panel = ShowPanel()
        Dim f = OpenDocumentMover(panel)
        Try
            Dim grid = Find(Of DataGridView)(f, "dgEbb")
            DocRow(grid, 5003).Cells("colCHK").Value = True
            ' 5001 is checked too, though its ID does not change. It is skipped and reported in
            ' the output box, while 5003 is moved without a report line.
            DocRow(grid, 5001).Cells("colCHK").Value = True
            Answer(DialogResult.Yes)
            Find(Of Button)(f, "cmdVerschieben").PerformClick()
            Assert.True(File.Exists(target))
            Assert.False(File.Exists(source))
            Assert.Equal("100003-3-301-2025", ds.GetValue("select rkv_id from T_DOC_EXT where DocID = 5003"))
            ' The document record gets the new ID, and both its path and tooltip point to the new
            ' folder.
            Dim doc = ds.RunQuery("select rkvid, path, tooltip from ixDoc where id = 5003").Rows(0)
            Assert.Equal("100003-3-301-2025", doc("rkvid"))
            Assert.Equal(targetDir, doc("path"))
            Assert.Equal(targetDir, doc("tooltip"))
            Assert.Equal("100001-1-101-2025", ds.GetValue("select rkv_id from T_DOC_EXT where DocID = 5001"))
            Assert.Contains("docid:5001", Find(Of TextBox)(f, "tbausgabe").Text)
            Assert.DoesNotContain("docid:5003", Find(Of TextBox)(f, "tbausgabe").Text)
            Assert.Equal({"Wollen Sie die Dokumente verschieben", "durch"}, Messages)
        Finally
            ' Moving the file back and removing the target folder restore the files for later
            ' tests, even after a failed assertion.
            If File.Exists(target) AndAlso Not File.Exists(source) Then File.Move(target, source)
            If Directory.Exists(targetRoot) Then Directory.Delete(targetRoot, True)
            f.Close()
            panel.ParentForm.Close()
        End Try
    End Sub

#End Region

#Region "FBezug, FLiegInfo"

    <Fact>
    Public Sub FBezug_ListsAllReferenceSizesAndAddsOne()
        Dim ds = FreshDatabase()
        ' Building 1 and user 7. The grid lists the reference sizes of every year, two per name
        ' here.
        Dim f As New FBezug(ds, "1", 7)
        f.Show()
        Dim grid = Find(Of DataGridView)(f, "dgBezugsgroessen")
        Assert.Equal({"Hauptgebäude", "Hauptgebäude", "Zubau", "Zubau"}, Column(grid, "colBenennung").OrderBy(Function(x) x))
        Find(Of TextBox)(f, "tbBenennung").Text = "Anbau"
        Find(Of TextBox)(f, "tbAbk").Text = "AB"
        Find(Of TextBox)(f, "tbNetto").Text = "120"
        Find(Of Button)(f, "cmdAdd").PerformClick()
        ' Add stores the row with the user as cruid, reloads the grid and clears the name box.
        Assert.Equal(5, grid.Rows.Count)
        Assert.Contains("Anbau", Column(grid, "colBenennung"))
        Dim row = ds.RunQuery("select * from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where benennung = 'Anbau'").Rows.Cast(Of DataRow)().Single()
        Assert.Equal("1", row("ebbid").ToString())
        Assert.Equal("AB", row("abk"))
        Assert.Equal("120", row("flaechenetto"))
        Assert.Equal("7", row("cruid").ToString())
        Assert.Equal("", Find(Of TextBox)(f, "tbBenennung").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FBezug_BenennungIsRequired()
        Dim ds = FreshDatabase()
        Dim f As New FBezug(ds, "1", 7)
        f.Show()
        Find(Of TextBox)(f, "tbAbk").Text = "AB"
        Find(Of Button)(f, "cmdAdd").PerformClick()
        Assert.Equal({"Benennung muß ausgefüllt werden."}, Messages)
        ' The table stays at eight rows, and the abbreviation is kept so the user loses no input.
        Assert.Equal(8L, ds.GetValue("select count(*) from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN"))
        Assert.Equal("AB", Find(Of TextBox)(f, "tbAbk").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub FLiegInfo_ShowsTheBuildingsInfo()
        Dim ds = FreshDatabase()
        ' Building 1; the fields are filled when the form opens.
        Dim f As New FLiegInfo(ds, 1)
        f.Show()
        Assert.Equal("Hauptplatz 1", Find(Of TextBox)(f, "tbStrasse").Text)
        Assert.Equal("4020", Find(Of TextBox)(f, "tbPLZ").Text)
        Assert.Equal("Musterstadt", Find(Of TextBox)(f, "tbOrt").Text)
        Assert.Equal("Muster Max", Find(Of TextBox)(f, "tbErsteVerantwortlicher").Text)
        Assert.Equal("0732 7070 / 1234", Find(Of TextBox)(f, "tbErsterTel").Text)
        Assert.Equal("Berger Eva", Find(Of TextBox)(f, "tbZweiterVerantwortlicher").Text)
        Assert.Equal("0732 7070 / 2345", Find(Of TextBox)(f, "tbZweiterTel").Text)
        Assert.Equal("gebaeudeverwaltung@musterstadt.at", Find(Of TextBox)(f, "tbEmail").Text)
        Assert.Equal("0732 7070-0", Find(Of TextBox)(f, "tbTel").Text)
        Assert.Empty(Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FLiegInfo_SaveWritesTheShownInfo()
        Dim ds = FreshDatabase()
        Dim f As New FLiegInfo(ds, 2)
        f.Show()
        Dim tel = Find(Of TextBox)(f, "tbErsterTel")
        ' Building 2's first phone is editable. Saving writes the shown fields with 7 as chuid.
        Assert.False(tel.ReadOnly)
        tel.Text = "0664 7777777"
        Dim save = Find(Of Button)(f, "cmdSave")
        Assert.True(save.Visible, "cmdSave is not shown")
        Assert.True(save.Enabled)
        save.PerformClick()
        Dim row = ds.RunQuery("select * from T_EM_ENERGIE_EXTERNE_EINGABE_LIEGINFO").Rows.Cast(Of DataRow)().Single()
        Assert.Equal("2", row("ebbid").ToString())
        Assert.Equal("Volksschule Am Bach", row("wirtschaftskoerper"))
        Assert.Equal("Schulgasse 5", row("strasse"))
        Assert.Equal("0664 7777777", row("tel1"))
        Assert.Equal("7", row("chuid").ToString())
        ' Saving disables the button until the next edit.
        Assert.False(save.Enabled)
        Assert.Equal({"Speicherung erfolgreich. "}, Messages)
        f.Close()
    End Sub

    ''' <summary>The stored e-mail without a first person (8) or a department e-mail (2); a PNR
    ''' the directory lacks keeps the stored names, phones and e-mail, and saving writes them.</summary>
    <Theory>
    <InlineData(8, Nothing, "kiga@musterstadt.at|Huber Anna|0732 7070-601||")>
    <InlineData(2, Nothing, "vs-bach@musterstadt.at|Berger Eva|0664 1234567|Weber Karl (Schulwart)|0664 7654321")>
    <InlineData(2, "0009999", "vs-bach@musterstadt.at||0664 1234567|Weber Karl (Schulwart)|0664 7654321")>
    Public Sub FLiegInfo_KeepsTheStoredContacts(ebbId As Integer, pnr1 As String, shown As String)
        Dim ds = FreshDatabase()
        ' Both PNRs are set to an ID the directory lacks. The first person's name is then empty,
        ' while the second name, both phones and the e-mail stay as stored.
        If pnr1 IsNot Nothing Then ds.ExcecuteNonQuery("update T_EM_EBB set pnr1 = @p0, pnr2 = @p0 where ebb_id = 2", {ds.GetNewParameter("@p0", pnr1)})
        Dim f As New FLiegInfo(ds, ebbId)
        f.Show()
        Assert.Equal(shown, String.Join("|", {"tbEmail", "tbErsteVerantwortlicher", "tbErsterTel", "tbZweiterVerantwortlicher", "tbZweiterTel"}.Select(Function(n) Find(Of TextBox)(f, n).Text)))
        ' After saving, only the e-mail is checked, the first of the shown fields.
        Find(Of Button)(f, "cmdSave").PerformClick()
        Dim row = ds.RunQuery("select * from T_EM_ENERGIE_EXTERNE_EINGABE_LIEGINFO").Rows(0)
        Assert.Equal(shown.Split("|"c)(0), row("emailadresse"))
        Assert.Equal({"Speicherung erfolgreich. "}, Messages)
        f.Close()
    End Sub

    <Fact>
    Public Sub FLiegInfo_SaveIsEnabledByAnEdit()
        Dim ds = FreshDatabase()
        Dim f As New FLiegInfo(ds, 2)
        f.Show()
        Dim save = Find(Of Button)(f, "cmdSave")
        ' Saving right after opening disables the button; any edit enables it again.
        save.PerformClick()
        Assert.False(save.Enabled)
        Find(Of TextBox)(f, "tbErsterTel").Text = "0664 7777777"
        Assert.True(save.Enabled)
        f.Close()
    End Sub

#End Region

End Class
