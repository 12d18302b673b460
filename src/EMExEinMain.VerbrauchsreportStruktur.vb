' Builds the column layout of the report grid dgReport for a consumption report and formats its
' cells as they are drawn. ReportStrukturVerbrauchsreport adds text columns, right-aligns the
' numeric ones, stores a number in each column's Tag and turns off sorting. The CellFormatting
' handler then uses the same column names to format totals with two decimals and days with none.
' It also turns rows whose Art cell is null or empty into thin red bars. Both methods look columns
' up by name, so a renamed column must be changed in both.
Imports System.Windows.Forms
Imports TORTERIO
Imports TORTERIO.BLL

Partial Public Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    ''' <summary>
    ''' The mode flag changes only the fifth Boolean argument passed for the KZ(K) and KZ columns:
    ''' False when mode is False, True otherwise. Every other column is added the same way in both
    ''' modes.
    ''' </summary>
    Private Sub ReportStrukturVerbrauchsreport(mode As Boolean)
        Try

            ' With AutoGenerateColumns off, binding a data source adds no columns of its own, so
            ' the grid shows only the columns created here.
            dgReport.AutoGenerateColumns = False


            FMCommon.AddTextboxColumnToDG(dgReport, "colEnArt", "Art", "en_art", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' AllCellsExceptHeader sizes the column to its widest cell and ignores the header
            ' text, so a short header cannot widen it.
            dgReport.Columns("colEnArt").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            FMCommon.AddTextboxColumnToDG(dgReport, "colJahr", "Jahr", "jahr", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colJahr").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            FMCommon.AddTextboxColumnToDG(dgReport, "colSTage", "S Tage", "stage", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colSTage").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
            dgReport.Columns("colSTage").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Fill columns share whatever width the fixed and auto-sized columns leave over.
            FMCommon.AddTextboxColumnToDG(dgReport, "colSgmeh", "Verbrauch (Vergleich)", "Sgmeh", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colSgmeh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colMeVergleich", "EH", "me_vergleich", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            ' Each of the three ABW % columns follows one value column: colAgmeh follows
            ' consumption, colAgmeh2 follows total cost and colAgmeh3 follows cost per unit. They
            ' are bound to abw1, abw2 and abw3 and need distinct names because they are looked up
            ' by name.
            FMCommon.AddTextboxColumnToDG(dgReport, "colAgmeh", "ABW %", "abw1", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colAgmeh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            FMCommon.AddTextboxColumnToDG(dgReport, "colsgmko", "Gesamtkosten", "sgmko", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colsgmko").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colAgmeh2", "ABW %", "abw2", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colAgmeh2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colKosten", "Kosten/EH ", "kosten", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colKosten").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colAgmeh3", "ABW %", "abw3", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colAgmeh3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colM2", "m2", "m2", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colM2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            FMCommon.AddTextboxColumnToDG(dgReport, "colHGT", "HGT", "hgt", 10, 40, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            dgReport.Columns("colHGT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            If mode = False Then
                FMCommon.AddTextboxColumnToDG(dgReport, "colKZK", "KZ(K)", "kzk", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                FMCommon.AddTextboxColumnToDG(dgReport, "colKZ", "KZ", "kz", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            Else
                FMCommon.AddTextboxColumnToDG(dgReport, "colKZK", "KZ(K)", "kzk", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                FMCommon.AddTextboxColumnToDG(dgReport, "colKZ", "KZ", "kz", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            End If

            ' Alignment is set after the branch because both branches create columns with the same
            ' two names.
            dgReport.Columns("colKZK").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgReport.Columns("colKZ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' colAnzahlZ gets no alignment and no Tag, unlike every other column here.
            FMCommon.AddTextboxColumnToDG(dgReport, "colAnzahlZ", "AnzahlZ", "anzahl_z", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

            ' The Tag values are 12 for consumption, 10 for the two cost columns and 6 for the
            ' rest. Nothing in this code reads them.
            dgReport.Columns("colEnArt").Tag = 6
            dgReport.Columns("colJahr").Tag = 6
            dgReport.Columns("colSTage").Tag = 6
            dgReport.Columns("colSgmeh").Tag = 12
            dgReport.Columns("colMeVergleich").Tag = 6
            dgReport.Columns("colAgmeh").Tag = 6
            dgReport.Columns("colsgmko").Tag = 10
            dgReport.Columns("colAgmeh2").Tag = 6
            dgReport.Columns("colKosten").Tag = 10
            dgReport.Columns("colAgmeh3").Tag = 6
            dgReport.Columns("colM2").Tag = 6
            dgReport.Columns("colHGT").Tag = 6
            dgReport.Columns("colKZK").Tag = 6
            dgReport.Columns("colKZ").Tag = 6

            ' With every column NotSortable, clicking a header never reorders the rows. The red
            ' separator rows therefore stay where the data places them.
            For Each col As DataGridViewColumn In dgReport.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

        Catch ex As Exception
            ' If building the columns fails, any columns already added stay in the grid.
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler  " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for each cell as it is displayed. Replacing e.Value changes only the shown text, not
    ''' the bound data. The assignment to Double is an implicit conversion, so a value that is not
    ''' numeric throws and ends up in the Catch.
    ''' </summary>
    Private Sub dgReport_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgReport.CellFormatting
        Try
            If Not IsDBNull(e.Value) Then
                If dgReport.Columns(e.ColumnIndex).Name = "colsgmko" Then
                    Dim _wert As Double
                    _wert = e.Value
                    ' N2 uses the current culture's separators. For example, 1234.5 shows as
                    ' "1,234.50" under an English culture.
                    e.Value = _wert.ToString("N2")
                End If
                If dgReport.Columns(e.ColumnIndex).Name = "colSgmeh" Then
                    Dim _wert As Double
                    _wert = e.Value
                    e.Value = _wert.ToString("N2")
                End If
                If dgReport.Columns(e.ColumnIndex).Name = "colSTage" Then
                    Dim _wert As Double
                    _wert = e.Value
                    ' N0 rounds to a whole number, so 12.6 days shows as "13".
                    e.Value = _wert.ToString("N0")
                End If

            ElseIf IsDBNull(dgReport.Rows(e.RowIndex).Cells("colEnArt").Value) _
            OrElse dgReport.Rows(e.RowIndex).Cells("colEnArt").Value = "" Then
                ' This branch is reached only when the cell's value is null. If the row's Art cell
                ' is also null or empty, the row becomes a 5-pixel red separator.
                dgReport.Rows(e.RowIndex).Height = 5
                dgReport.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Red
            End If

        Catch ex As Exception
            ' The error is shown once for each failing cell, so a bad value can raise several
            ' message boxes.
            MsgBox("Fehler beim formatieren der Tabelle" & ex.Message, vbCritical)
        End Try

    End Sub
End Class
