' Builds and sizes the dgReportEKZ report grid. ReportStruktur adds bound text columns and stores
' a percentage weight in each column's Tag. DGBreiteResize turns those weights into pixel widths
' whenever the grid resizes. DataTableLeerzeile inserts a blank row wherever en_art changes, and
' the CellFormatting handler formats numeric cells and draws those blank rows as thin red
' separators. ReportStruktur has to run before the grid is sized, because the width calculation
' reads the Tags it sets.
Partial Public Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

#Region "Methoden"
    ''' <summary>
    ''' mode only changes the two Boolean arguments passed for colKZK and colKZ, which are swapped
    ''' between the branches; every other column is built the same way in both modes. Any exception
    ''' is swallowed, so a failure can leave the grid with only some of its columns.
    ''' </summary>
    Private Sub ReportStruktur(ByVal mode As Boolean)
        Try
            With Me.dgReportEKZ
                ' With auto-generation off, binding a DataTable shows only the columns added
                ' below, matched through their data property names such as "en_art".
                .AutoGenerateColumns = False
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colEnArt", "Art", "en_art", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colEnArt").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colJahr", "Jahr", "jahr", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colJahr").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colSTage", "S Tage", "stage", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colSTage").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
                .Columns("colSTage").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colSgmeh", "Verbrauch (Vergleich)", "Sgmeh", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colSgmeh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colMeVergleich", "EH", "me_vergleich", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colAgmeh", "ABW %", "abw1", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colAgmeh").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colsgmko", "Gesamtkosten", "sgmko", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colsgmko").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colAgmeh2", "ABW %", "abw2", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colAgmeh2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colKosten", "Kosten/EH ", "kosten", 10, 80, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colKosten").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colAgmeh3", "ABW %", "abw3", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colAgmeh3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colM2", "m2", "m2", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colM2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colHGT", "HGT", "hgt", 10, 40, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                .Columns("colHGT").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If mode = False Then
                    TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colKZK", "KZ(K)", "kzk", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                    TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colKZ", "KZ", "kz", 10, 50, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                Else
                    TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colKZK", "KZ(K)", "kzk", 10, 50, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                    TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colKZ", "KZ", "kz", 10, 50, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
                End If

                .Columns("colKZK").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("colKZ").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(Me.dgReportEKZ, "colAnzahlZ", "AnzahlZ", "anzahl_z", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft, Nothing)

                ' Tags are percentages of the grid width read by DGBreiteResize, and the fourteen
                ' weights shown add up to 98. For example, at a width of 800, colSgmeh gets 800 /
                ' 100 * 12 = 96 pixels. colAnzahlZ gets no Tag here.
                Me.dgReportEKZ.Columns("colEnArt").Tag = 6
                Me.dgReportEKZ.Columns("colJahr").Tag = 6
                Me.dgReportEKZ.Columns("colSTage").Tag = 6
                Me.dgReportEKZ.Columns("colSgmeh").Tag = 12
                Me.dgReportEKZ.Columns("colMeVergleich").Tag = 6
                Me.dgReportEKZ.Columns("colAgmeh").Tag = 6
                Me.dgReportEKZ.Columns("colsgmko").Tag = 10
                Me.dgReportEKZ.Columns("colAgmeh2").Tag = 6
                Me.dgReportEKZ.Columns("colKosten").Tag = 10
                Me.dgReportEKZ.Columns("colAgmeh3").Tag = 6
                Me.dgReportEKZ.Columns("colM2").Tag = 6
                Me.dgReportEKZ.Columns("colHGT").Tag = 6
                Me.dgReportEKZ.Columns("colKZK").Tag = 6
                Me.dgReportEKZ.Columns("colKZ").Tag = 6
                ' Turning off sorting for every column means a header click cannot reorder rows,
                ' so the blank separator rows stay between their en_art groups.
                For Each _Column As DataGridViewColumn In .Columns
                    _Column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the rows into a clone (same schema, no rows) and adds an empty row before each row
    ''' whose en_art differs from the previous row's value. For example, A, A, B, A becomes A, A,
    ''' blank, B, blank, A. The input must already be grouped by en_art for each group to get one
    ''' separator. An empty table yields an empty clone, and on any exception the original table is
    ''' returned unchanged.
    ''' </summary>
    Private Function DataTableLeerzeile(ByVal dt As DataTable) As DataTable
        Try
            Dim dtLeer As DataTable = dt.Clone()
            Dim EnArt As String = ""
            Dim dtrow As DataRow
            For Each row As DataRow In dt.Rows
                ' EnArt starts empty, so no separator is placed before the first row. A row with
                ' an empty en_art also suppresses the separator before the row that follows it.
                If EnArt.ToString <> String.Empty Then
                    If row("en_art") <> EnArt Then
                        dtrow = dtLeer.NewRow
                        dtLeer.Rows.Add(dtrow)
                    End If
                End If
                dtLeer.ImportRow(row)
                EnArt = row("en_art")
            Next
            Return dtLeer
        Catch ex As Exception
            Return dt
        End Try
    End Function
    ''' <summary>
    ''' Non-null values in three columns are converted to Double and replaced by culture-formatted
    ''' text. colsgmko and colSgmeh get two decimals (1234.5 becomes "1,234.50" in an English
    ''' culture), and colSTage gets none (12.6 becomes "13").
    ''' </summary>
    Private Sub dgReportEKZ_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgReportEKZ.CellFormatting
        Try
            '2stellig format

            If Not IsDBNull(e.Value) Then

                If Me.dgReportEKZ.Columns(e.ColumnIndex).Name = "colsgmko" Then
                    Dim sgmko As Double = CDbl(e.Value)
                    e.Value = sgmko.ToString("N2")
                End If

                If Me.dgReportEKZ.Columns(e.ColumnIndex).Name = "colSgmeh" Then
                    Dim Sgmeh As Double = CDbl(e.Value)
                    e.Value = Sgmeh.ToString("N2")
                End If
                If Me.dgReportEKZ.Columns(e.ColumnIndex).Name = "colSTage" Then
                    Dim STage As Double = CDbl(e.Value)
                    e.Value = STage.ToString("N0")
                End If

            Else
                ' A null cell in a row whose colEnArt is null or empty is treated as a separator
                ' row from DataTableLeerzeile, since every field of such a row is null. The row is
                ' shrunk to 5 pixels and coloured red.
                If IsDBNull(Me.dgReportEKZ.Rows(e.RowIndex).Cells("colEnArt").Value) OrElse Me.dgReportEKZ.Rows(e.RowIndex).Cells("colEnArt").Value = "" Then
                    Me.dgReportEKZ.Rows(e.RowIndex).Height = 5
                    Me.dgReportEKZ.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Red
                End If


            End If
        Catch ex As Exception
            MsgBox("Fehler beim Formatieren der Tabelle" & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub dgReportEKZ_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgReportEKZ.Resize
        Try
            ' Widths are recalculated from the Tag percentages on every resize, so the columns
            ' scale with the grid.
            DGBreiteResize(Me.dgReportEKZ, Me.dgReportEKZ.Width)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shared, so it works for any grid whose columns carry numeric percentage Tags. GesamtBreite /
    ''' 100 is Double division, and the product is converted to Integer with banker's rounding:
    ''' width 750 gives 7.5 * 6 = 45, and width 755 gives 45.3, which becomes 45. Tag and Width are
    ''' multiplied late-bound. A Tag of Nothing counts as zero, and a width below the column's
    ''' MinimumWidth throws. The Catch then ends the loop and leaves later columns as they were.
    ''' </summary>
    Public Shared Sub DGBreiteResize(ByVal dg As DataGridView, ByVal GesamtBreite As Integer)
        Try

            ' The loop starts at index 1, so the first column keeps its width. In this grid that
            ' column is colEnArt, which is sized from its cell contents by AllCellsExceptHeader.
            For i = 1 To dg.Columns.Count - 1
                dg.Columns(i).Width = GesamtBreite / 100 * dg.Columns(i).Tag
                dg.Columns(i).Width = GesamtBreite / 100 * dg.Columns(i).Tag
            Next

        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
