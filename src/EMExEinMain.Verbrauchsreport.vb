' Computes derived figures in a consumption report grid and loads a per-year consumption summary
' for one EBB_ID. FormatGridVerbrauchsreport walks every cell of dgReport and fills deviation
' percentages against the row above, unit costs, per-meter day counts and area- and HGT-based
' indicators. The HGT figures come from one database query per row. Each id or year placed into
' SQL text here first passes through GanzzahlLiteralVerbrauch. The members share m_datasource,
' m_EbbID and the two report grids.
Imports System.Globalization
Imports TORTERIO
Imports TORTERIO.XMLStructure

Partial Public Class EMExEinMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    ''' <summary>
    ''' Visits cells row by row and left to right, and acts only on cells of named columns in rows
    ''' whose colEnArt is filled. Results are written back into the grid, so later columns and the
    ''' next row read values already converted earlier in the same pass. The deviation columns treat
    ''' the row directly above as the previous year.
    ''' </summary>
    Private Sub FormatGridVerbrauchsreport()
        ' Any exception ends the whole pass with a message. Cells after the failing one keep
        ' their loaded values.
        Try
            Dim i, j As Integer
            Dim s, sGjAlt, sgmeh, sgmkoAlt, sgmko As Double
            Dim sgmeh2 As Double
            Dim sKZK, sKZ As Double
            Dim Datasourceverbrauch As DataTable
            Dim rsHGT As DataRow

            For Each row As DataGridViewRow In dgReport.Rows
                For Each c As DataGridViewCell In row.Cells

                    i = row.Index
                    j = c.ColumnIndex
                    If i >= 0 And j >= 0 Then
                        If IsDBNull(dgReport.Rows(i).Cells("colEnArt").Value) = False Then
                            If dgReport.Columns(j).Name = "colAgmeh" Then
                                'Vorjahresabweichung Energie
                                If IsDBNull(dgReport.Rows(i).Cells("colSgmeh").Value) = False Then
                                    ' A first row, or a row whose predecessor has no colEnArt,
                                    ' gets s = 0. If the row above still has a positive colSgmeh,
                                    ' the result is -100 and the cell is blanked.
                                    If i = 0 Then
                                        s = 0
                                    ElseIf IsDBNull(dgReport.Rows(i - 1).Cells("colEnArt").Value) Then
                                        s = 0
                                    Else
                                        s = CDbl(dgReport.Rows(i).Cells("colSgmeh").Value)
                                    End If
                                    If i = 0 Then
                                        sGjAlt = 0
                                    ElseIf IsDBNull(dgReport.Rows(i - 1).Cells("colSgmeh").Value) Then
                                        sGjAlt = 0
                                    Else
                                        sGjAlt = CDbl(dgReport.Rows(i - 1).Cells("colSgmeh").Value)
                                    End If



                                    If IsDBNull(sGjAlt) = False Then
                                        ' Only a positive previous quantity produces a value;
                                        ' otherwise colAgmeh keeps whatever it held. Example: 1100
                                        ' now against 1000 before gives 1100 / 1000 * 100 - 100 =
                                        ' 10.00.
                                        If sGjAlt > 0 Then
                                            s = s / sGjAlt * 100 - 100 'VJ-Abweichung
                                            ' Exactly -100 means the current value is zero, and it
                                            ' is shown as an empty cell rather than -100.00.
                                            If s = -100 Then
                                                dgReport.Rows(i).Cells("colAgmeh").Value = ""
                                            Else
                                                dgReport.Rows(i).Cells("colAgmeh").Value = s.ToString("N2")
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ' Same formula on costs, but only from the second row on, and only
                            ' when the previous colsgmko is positive. Example: 500 against 400
                            ' gives 25.00.
                            If dgReport.Columns(j).Name = "colAgmeh2" Then
                                'Vorjahresabweichung Kosten

                                If i > 0 Then
                                    If IsDBNull(dgReport.Rows(i - 1).Cells("colEnArt").Value) Then
                                        s = 0
                                    Else
                                        s = CDbl(dgReport.Rows(i).Cells("colsgmko").Value)
                                    End If
                                    If Not IsDBNull(dgReport.Rows(i - 1).Cells("colsgmko").Value) Then
                                        sgmko = CDbl(dgReport.Rows(i - 1).Cells("colsgmko").Value)
                                        If Not IsDBNull(sgmko) Then
                                            If sgmko > 0 Then
                                                s = s / sgmko * 100 - 100 'VJ-Abweichung
                                                If s = -100 Then
                                                    dgReport.Rows(i).Cells("colAgmeh2").Value = ""
                                                Else
                                                    dgReport.Rows(i).Cells("colAgmeh2").Value = s.ToString("N2")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                            End If
                            'gesamte kosten einer Position (EW)
                            If dgReport.Columns(j).Name = "colKosten" Then
                                If IsDBNull(dgReport.Rows(i).Cells("colSgmeh").Value) = False Then
                                    If dgReport.Rows(i).Cells("colSgmeh").Value > 0 Then
                                        ' Unit cost is total cost divided by total quantity, with
                                        ' six decimals: 250 / 1000 gives 0.250000. Rows without a
                                        ' positive quantity keep their cell.
                                        s = dgReport.Rows(i).Cells("colSgmko").Value / dgReport.Rows(i).Cells("colSgmeh").Value
                                        dgReport.Rows(i).Cells("colKosten").Value = s.ToString("N6")
                                    End If
                                End If

                            End If
                            'gesamte Kosten einer Position(sGMKO)
                            If dgReport.Columns(j).Name = "colsgmko" Then
                                ' Writing the cell back as a Double means later arithmetic on
                                ' colsgmko, in this row and the next, sees a number. CDbl reads
                                ' text in the current culture.
                                s = CDbl(dgReport.Rows(i).Cells("colsgmko").Value)
                                dgReport.Rows(i).Cells("colsgmko").Value = s
                            End If

                            If dgReport.Columns(j).Name = "colAgmeh3" Then

                                If i > 0 Then
                                    ' Compares unit costs of consecutive years. Both quantities
                                    ' must be positive and the previous cost present.
                                    If Not IsDBNull(dgReport.Rows(i).Cells("colSgmeh").Value) AndAlso dgReport.Rows(i).Cells("colSgmeh").Value > 0 AndAlso Not IsDBNull(dgReport.Rows(i - 1).Cells("colSgmko").Value) AndAlso Not IsDBNull(dgReport.Rows(i - 1).Cells("colSgmeh").Value) AndAlso dgReport.Rows(i - 1).Cells("colSgmeh").Value > 0 Then ' GMEH > 0 (Gesamtmenge des Energieträgers abzgl. Hauptzähler,Zählerabweichung usw.)
                                        ' Compares the current unit cost with the unit cost of the
                                        ' row above.
                                        sgmeh2 = dgReport.Rows(i).Cells("colSgmko").Value / dgReport.Rows(i).Cells("colSgmeh").Value 'Energiekosten (Basiswert)
                                        sgmkoAlt = dgReport.Rows(i - 1).Cells("colSgmko").Value / dgReport.Rows(i - 1).Cells("colSgmeh").Value 'Energiekosten Vorjahr*
                                        ' When the energy types differ, the current unit cost is
                                        ' replaced by 0, which yields -100 and an empty cell.
                                        ' Example: 0.30 against 0.25 gives 0.30 / 0.25 * 100 - 100
                                        ' = 20.00.
                                        If dgReport.Rows(i).Cells("colEnArt").Value <> dgReport.Rows(i - 1).Cells("colEnArt").Value Then
                                            sgmeh = 0
                                        Else
                                            sgmeh = sgmeh2
                                        End If

                                        If IsDBNull(sgmkoAlt) = False Then
                                            s = sgmeh / sgmkoAlt * 100 - 100 'VJ-Abweichung
                                            If s = -100 Then
                                                dgReport.Rows(i).Cells("colAgmeh3").Value = ""
                                            Else
                                                dgReport.Rows(i).Cells("colAgmeh3").Value = s.ToString("N2")
                                            End If
                                        End If
                                    End If
                                End If
                            End If


                            'wenn Block HGT Werte ermitteln

                            If dgReport.Columns(j).Name = "colHGT" Then

                                'Verbrauchsdaten ermitteln
                                Dim sql As String
                                ' Datensätze für EBB  / und Jahr des Zählers selektieren

                                sql = "SELECT T_EM_EBB.EBB_ID, T_EM_BEZGR.BEZGR, T_EM_BEZGR.BEZGRNAME, T_EM_ZUW_BEZGR_EBB.menge, "
                                sql = sql & "T_EM_ZUW_BEZGR_EBB.datumvon, T_EM_HGT.ADRHG, T_EM_HGT.ORT, T_EM_HGT.HGT, T_EM_HGT.HTZ, T_EM_HGT.JAHR "
                                sql = sql & " FROM (T_EM_BEZGR INNER JOIN (T_EM_EBB INNER JOIN T_EM_ZUW_BEZGR_EBB ON T_EM_EBB.EBB_ID = T_EM_ZUW_BEZGR_EBB.ebb_id) ON T_EM_BEZGR.BEZGR_ID = T_EM_ZUW_BEZGR_EBB.bezgr_id) "
                                sql = sql & "INNER JOIN T_EM_HGT ON T_EM_EBB.ADRHG = T_EM_HGT.ADRHG "

                                sql = sql & " WHERE (((T_EM_EBB.EBB_ID)=" & GanzzahlLiteralVerbrauch(m_EbbID) & " ) AND ((T_EM_BEZGR.BEZGR)='m2') AND ((T_EM_HGT.JAHR)="
                                ' colJahr must hold an integer; otherwise the parse throws and the
                                ' rest of the pass is abandoned.
                                sql = sql & GanzzahlLiteralVerbrauch(dgReport.Rows(i).Cells("colJahr").Value) & "))"
                                sql = sql & " ORDER BY T_EM_HGT.JAHR, T_EM_ZUW_BEZGR_EBB.datumvon "

                                ' Runs one query per grid row, each time the colHGT cell is
                                ' reached.
                                Datasourceverbrauch = m_datasource.RunQuery(sql)

                                If Datasourceverbrauch.Rows.Count > 0 Then
                                    ' Every result row shares the year filter, so HGT is taken
                                    ' from the first one.
                                    rsHGT = Datasourceverbrauch.Rows(0)
                                    dgReport.Rows(i).Cells("colHGT").Value = rsHGT.Item("hgt")
                                    '15.06.2020 Änderung: falsche m2 werden zugeordnet

                                    For Each row2 As DataRow In Datasourceverbrauch.Rows
                                        ' Results are sorted by datumvon ascending, so the last
                                        ' row whose year is not after colJahr decides colm2. That
                                        ' year is the first four characters of datumvon as text.
                                        ' If no row qualifies, colm2 keeps its value.
                                        If row2.Item("datumvon").ToString.Substring(0, 4) <= dgReport.Rows(i).Cells("colJahr").Value Then
                                            dgReport.Rows(i).Cells("colm2").Value = row2.Item("menge")
                                        End If
                                    Next

                                    'KZ,und KZK berechnen
                                    ' Rows that fail the condition below show 0.00 for both.
                                    sKZK = 0
                                    sKZ = 0
                                    ' KZ is quantity per m2, and KZK is quantity per m2 per HGT
                                    ' times 1000. Example: colSgmeh 50000, colm2 1000 and HGT 2500
                                    ' give KZ 50.00 and KZK 20.00.
                                    If (dgReport.Rows(i).Cells("colEnArt").Value = "E" Or dgReport.Rows(i).Cells("colEnArt").Value = "W" Or dgReport.Rows(i).Cells("colEnArt").Value = "Gesamt") _
                                        AndAlso dgReport.Rows(i).Cells("colm2").Value > 0 _
                                        AndAlso Not IsDBNull(rsHGT.Item("hgt")) _
                                        AndAlso rsHGT.Item("hgt") > 0 Then

                                        If dgReport.Rows(i).Cells("colAnzahlZ").Value > 0 Then
                                            sKZK = (dgReport.Rows(i).Cells("colSgmeh").Value / dgReport.Rows(i).Cells("colm2").Value / rsHGT.Item("hgt")) * 1000
                                            sKZ = dgReport.Rows(i).Cells("colSgmeh").Value / dgReport.Rows(i).Cells("colm2").Value

                                        Else
                                            ' Without a positive colAnzahlZ, the divisor is read
                                            ' from the colhgt grid cell instead of the query row.
                                            sKZK = (dgReport.Rows(i).Cells("colSgmeh").Value / dgReport.Rows(i).Cells("colm2").Value / dgReport.Rows(i).Cells("colhgt").Value) * 1000
                                            sKZ = dgReport.Rows(i).Cells("colSgmeh").Value / dgReport.Rows(i).Cells("colm2").Value
                                        End If

                                    End If

                                    dgReport.Rows(i).Cells("colKZK").Value = sKZK.ToString("N2")
                                    dgReport.Rows(i).Cells("colKZ").Value = sKZ.ToString("N2")

                                Else
                                    ' With no HGT data for that year, only colKZK is cleared;
                                    ' colHGT, colm2 and colKZ keep their values.
                                    dgReport.Rows(i).Cells("colKZK").Value = ""
                                End If

                            End If

                            If dgReport.Columns(j).Name = "colSTage" Then

                                If dgReport.Rows(i).Cells("colAnzahlZ").Value > 0 Then
                                    ' Averages days per meter, so 730 days over 2 meters gives
                                    ' 365. The cell is overwritten with the quotient, which means
                                    ' running the pass again on the same data divides a second
                                    ' time.
                                    s = dgReport.Rows(i).Cells("colStage").Value / dgReport.Rows(i).Cells("colAnzahlZ").Value
                                Else
                                    s = CDbl(dgReport.Rows(i).Cells("colStage").Value)
                                End If
                                dgReport.Rows(i).Cells("colSTage").Value = s
                            End If

                        End If

                    End If
                Next
            Next

        Catch ex As Exception
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim Verbrauchsreport " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reduces a value to a plain integer literal for SQL text. The value is read with the
    ''' invariant culture, trimmed and parsed as a Long, so " 42 " becomes "42" and "-7" stays "-7".
    ''' Nothing and DBNull convert to an empty string. Empty text or text like "4.5" throws
    ''' FormatException, and a value outside the Long range throws OverflowException. Callers rely
    ''' on their own Try blocks to handle these.
    ''' </summary>
    Private Shared Function GanzzahlLiteralVerbrauch(wert As Object) As String
        Dim text As String = Convert.ToString(wert, CultureInfo.InvariantCulture).Trim()
        Return Long.Parse(text, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    Private Sub dgReport_Resize(sender As Object, e As EventArgs) Handles dgReport.Resize
        Try

            ' Any exception from DGBreiteResize is discarded, so a resize never shows an error.
            DGBreiteResize(Me.dgReport, Me.dgReport.Width)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the yearly consumption summary for one EBB_ID into dgReportEKZ. If the query or parse
    ''' fails, the error is shown and the grid keeps its previous data source.
    ''' </summary>
    Private Sub LoadVerbrauchsreportEKZ(EBBID As String)

        Try
            'Stromreport
            'EKZ ermitteln
            Dim sql As String = "SELECT Q_SU_VB_EKZ.EBB_ID, Sum(Q_SU_VB_EKZ.GMKO) AS SGMKO, Sum(Q_SU_VB_EKZ.GMKONETTO) AS SGMKONETTO, Sum(Q_SU_VB_EKZ.GMEH) AS SGMEH, Q_SU_VB_EKZ.JAHR, Sum(Q_SU_VB_EKZ.Tage) AS STage, T_EM_TARIF.ME_VERGLEICH, Sum(([GMEH]/[FO_VERGLEICH])) AS sgmeh2, T_EM_ENERGIE.EN_ART, T_EM_ZAEHLER.ZAEHL_JA, Sum(Q_SU_VB_EKZ.T) AS ANZAHL_Z " & vbCrLf
            ' These empty text columns reserve places for values that are filled after loading
            ' rather than in SQL.
            sql = sql & ",'' as kosten,'' as abw1,'' as abw2,'' as abw3,'' as m2 , '' as hgt,'' as kzk, '' as kz" & vbCrLf
            sql = sql & " FROM T_EM_ZAEHLER INNER JOIN T_EM_ENERGIE ON T_EM_ZAEHLER.ENERGIETRAEGER = T_EM_ENERGIE.ENT_ID INNER JOIN Q_SU_VB_EKZ ON T_EM_ZAEHLER.ZAEHLER_ID = Q_SU_VB_EKZ.ZAEHLER_ID INNER JOIN T_EM_TARIF ON T_EM_ZAEHLER.TARIF_ID = T_EM_TARIF.TARIF_ID " & vbCrLf
            ' HAVING drops groups whose ZAEHL_JA is 'N'. A non-integer EBBID throws during
            ' parsing, before any query runs.
            sql = sql & " WHERE Q_SU_VB_EKZ.EBB_ID=" & GanzzahlLiteralVerbrauch(EBBID) & "  GROUP BY Q_SU_VB_EKZ.EBB_ID, Q_SU_VB_EKZ.JAHR, T_EM_TARIF.ME_VERGLEICH, T_EM_ENERGIE.EN_ART, T_EM_ZAEHLER.ZAEHL_JA HAVING T_EM_ZAEHLER.ZAEHL_JA<>'N'" & vbCrLf
            ' Sorting by energy type and then year keeps each type's years adjacent and in
            ' ascending order.
            sql = sql & " ORDER BY T_EM_ENERGIE.EN_ART, Q_SU_VB_EKZ.JAHR"

            Dim tblEBB As DataTable = m_datasource.RunQuery(sql)
            ' The table passes through DataTableLeerzeile before binding, and FormatGrid is called
            ' only once the grid has its new source.
            dgReportEKZ.DataSource = DataTableLeerzeile(tblEBB)
            FormatGrid()

        Catch ex As Exception
            LogHandler.ShowError(GetType(EMExEinMain), "Fehler beim EKZ-Report " & ex.Message, ex)
        End Try

    End Sub

End Class
