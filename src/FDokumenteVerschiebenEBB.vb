' Lists documents from ixdoc joined to T_DOC_EXT for one fixed category and WID, proposes a new
' rkv_id and target folder for each, and moves the checked files there. The constructor builds the
' grid columns in LoadStruktur and then fills and binds a DataTable in LoadFform. Each column's
' property name matches an alias in that query. cmdVerschieben_Click reads each checked row back
' through its DataRowView, moves the file, updates both tables and then calls LoadFform again. The
' filter checkbox, the all/none menu items and the folder link column all work on that same bound
' table.
Imports System.ComponentModel
Imports System.IO
Public Class FDokumenteVerschiebenEBB
    ''' <summary>
    ''' Used for the list query, the per-row t_em_ebb lookups and the update statements after a
    ''' move.
    ''' </summary>
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' Used only to look up the base folder for a lieg_id when a target path is proposed.
    ''' </summary>
    Private m_pluginManager As TORTERIO.PlugInLib.PlugInManager
    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal PluginM As TORTERIO.PlugInLib.PlugInManager)

        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_pluginManager = PluginM
        ' Only the columns from LoadStruktur are shown, bound by property name. They must exist
        ' before LoadFform sets DataSource, which is why the two calls come in this order.
        dgEbb.AutoGenerateColumns = False
        LoadStruktur()
        LoadFform()
    End Sub

    Private Sub LoadStruktur()
        Try
            ' The fourth string argument names the DataTable column a grid column binds to. The
            ' checkbox gets an empty one, so it stays unbound and its ticks are lost whenever the
            ' table is rebound.
            TORTERIO.BLL.FMCommon.AddCheckboxColumnToDG(dgEbb, "colCHK", "", "", 25, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colDocID", "docid", "docid", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colDocname2", "Name File", "docnameFile", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colDocname", "Name", "docname", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True)

            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colalteRkvID", "alte rkvid", "RKVIDAlt", 300, 120, DataGridViewAutoSizeColumnsMode.None, False, True)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colneueRkvID", "neue rkvid", "RKVIDNeu", 300, 120, DataGridViewAutoSizeColumnsMode.None, False, True)

            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colvonPfad", "von Pfad", "vonPfad", 300, 200, DataGridViewAutoSizeColumnsMode.Fill, True, True)
            ' A folder picked through the link column is written into this column's cell, and the
            ' move handler reads it back from the bound row as nachpfad.
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colnachPfad", "nach Pfad", "nachPfad", 300, 200, DataGridViewAutoSizeColumnsMode.Fill, False, True)

            TORTERIO.BLL.FMCommon.AddLinkColumnToDG(dgEbb, "colAuswahl", "", "auswahl", 80, DataGridViewAutoSizeColumnsMode.None, False, True)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgEbb, "colMehrfachzuweisung", "ebb ist mehreren lieg zugeordnet", "EBBmehrfachzuweisung", 10, 100, DataGridViewAutoSizeColumnsMode.None, False, True)

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub


    Private Sub LoadFform()
        Try
            Dim strSql = ""
            ' The empty and zero literals create writable placeholder columns in the result, which
            ' the loop below fills per row. EBBmehrfachzuweisung stays 0 unless the lookup does
            ' not find exactly one lieg id.
            strSql += "select *,ext.bezeichnung as docname,ixdoc.name as docnameFile,'' as RKVIDAlt,'' as RKVIDNeu, '' as VonPfad,'' as NachPfad,'' as auswahl,0 as EBBmehrfachzuweisung" & vbNewLine
            strSql += " from ixdoc" & vbNewLine
            strSql += "left join T_DOC_EXT ext on ixdoc.id = ext.DocID " & vbNewLine
            strSql += "where ext.CategoryID = 1745" & vbNewLine
            strSql += "and ext.WID = 10" & vbNewLine
            Dim objDT = m_ds.RunQuery(strSql)

            For Each objdr As DataRow In objDT.Rows

                ' These two values are copied before the rkv_id check, so rows skipped by Continue
                ' For still show their old ID and source path.
                objdr("RKVIDAlt") = objdr("rkv_id").ToString
                objdr("VonPfad") = objdr("path").ToString

                ' rkv_id is split on "-" and the new ID needs at least four parts with a numeric
                ' second part. Example: "12-345-A-B" gives property "12" and ebb_id 345. A shorter
                ' or non-numeric ID gets no new ID, and the row stays listed as it is.
                Dim rkvIdTeile = objdr("rkv_id").ToString.Split("-"c)
                If rkvIdTeile.Length < 4 OrElse Not IsNumeric(rkvIdTeile(1)) Then Continue For
                Dim lieg_id = rkvIdTeile(0)
                Dim ebb_id As Integer = CInt(rkvIdTeile(1))
                ' The number of distinct lieg ids for the ebb_id decides the case. Exactly one
                ' gives a proposal. Zero or several store that count and show the Auswahl link, so
                ' for example 2 matches give EBBmehrfachzuweisung = 2 and no RKVIDNeu.
                Dim strqry = "select distinct liegid as lieg_id  from t_em_ebb where ebb_id=" & ebb_id & " "
                Dim dtMehrfach = m_ds.RunQuery(strqry)

                If dtMehrfach.Rows.Count = 1 Then
                    For Each objrowMehrfach As DataRow In dtMehrfach.Rows

                        ' A different lieg id replaces the first part, so "12-345-A-B" with lieg
                        ' 17 becomes "17-345-A-B". The target folder is the plugin's folder plus
                        ' ENERGIEMANAGEMENT, and if the plugin returns Nothing, NachPfad stays
                        ' empty.
                        If objrowMehrfach("lieg_id").ToString <> lieg_id Then
                            objdr("RKVIDNeu") = objrowMehrfach("lieg_id") & "-" & rkvIdTeile(1) & "-" & rkvIdTeile(2) & "-" & rkvIdTeile(3)
                            Dim objpath As String = m_pluginManager.QueryInformation(objrowMehrfach("lieg_id"), "FMS Baum", "objman")
                            If objpath IsNot Nothing Then
                                objdr("NachPfad") = Path.Combine(objpath, "ENERGIEMANAGEMENT")
                            End If

                        Else
                            ' Same lieg id: the ID is rebuilt from only its first four parts, and
                            ' NachPfad stays empty, so moving such a row is reported as
                            ' incomplete.
                            objdr("RKVIDNeu") = objrowMehrfach("lieg_id") & "-" & rkvIdTeile(1) & "-" & rkvIdTeile(2) & "-" & rkvIdTeile(3)
                        End If
                    Next
                Else

                    objdr("EBBmehrfachzuweisung") = dtMehrfach.Rows.Count
                    objdr("auswahl") = "Auswahl"
                End If
            Next


            ' Binding happens only after every row is filled, so the grid shows the finished
            ' values.
            dgEbb.DataSource = objDT

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehler beim Verschieben der Dokumente " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdVerschieben_Click(sender As Object, e As EventArgs) Handles cmdVerschieben.Click
        Try
            Dim strAusgabeProblem = ""
            tbausgabe.Text = ""
            If MsgBox("Wollen Sie die Dokumente verschieben", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                For Each objrow As DataGridViewRow In dgEbb.Rows
                    If objrow.Cells("colCHK").Value = True Then
                        Dim drv As DataRowView = CType(objrow.DataBoundItem, DataRowView)

                        ' Both values must be filled. A row with only a hand-picked path and no
                        ' RKVIDNeu is reported and not moved.
                        If drv("nachpfad").ToString <> String.Empty AndAlso drv("rkvidneu").ToString <> String.Empty Then
                            ' The file name comes from the label and ext columns returned by
                            ' select *, not from the displayed names. The source folder is
                            ' ixdoc.path, copied into VonPfad.
                            Dim vonFile = Path.Combine(drv("vonpfad").ToString, drv("label").ToString & "." & drv("ext").ToString)
                            Dim nachFile = Path.Combine(drv("nachpfad").ToString, drv("label").ToString & "." & drv("ext").ToString)
                            If IO.File.Exists(vonFile) Then
                                ' An existing target is never overwritten. The row is reported and
                                ' its file stays where it was.
                                If IO.File.Exists(nachFile) Then
                                    strAusgabeProblem = strAusgabeProblem & "File bereits vorhanden bei docid:" & drv("docid") & nachFile & vbNewLine
                                Else

                                    If Not IO.Directory.Exists(drv("nachpfad").ToString) Then
                                        IO.Directory.CreateDirectory(drv("nachpfad").ToString)
                                    End If

                                    ' The file is moved before the database updates run. If an
                                    ' update throws, the catch ends the whole loop, and this file
                                    ' is already in its new folder.
                                    File.Move(vonFile, nachFile)
                                    ' Single quotes are doubled so the values stay valid SQL
                                    ' string literals. ixdoc.path is set to the new folder, so
                                    ' after the reload that folder becomes the row's VonPfad.
                                    Dim strupd As String = "update t_doc_ext set rkv_id='" & drv("RKVIDNeu").ToString.Replace("'", "''") & "' where docid=" & drv("DocID")
                                    m_ds.ExcecuteNonQuery(strupd)
                                    strupd = "update ixdoc set rkvid ='" & drv("RKVIDNeu").ToString.Replace("'", "''") & "'" & vbNewLine
                                    strupd += ",tooltip='" & drv("nachpfad").ToString.Replace("'", "''") & "'" & vbNewLine
                                    strupd += ",path='" & drv("nachpfad").ToString.Replace("'", "''") & "'" & vbNewLine
                                    strupd += " where id=" & drv("docid").ToString
                                    m_ds.ExcecuteNonQuery(strupd)

                                End If

                            Else
                                strAusgabeProblem = strAusgabeProblem & "File nicht vorhanden bei docid:" & drv("docid") & vonFile & vbNewLine
                            End If
                        Else
                            strAusgabeProblem = strAusgabeProblem & "rkvid oder nachpafd nicht ausgefüllt bei docid:" & drv("docid") & vbNewLine
                        End If

                    End If
                Next
                ' Problems are collected across all rows and shown once. The following LoadFform
                ' rebinds a fresh table, which drops the ticks and any hand-picked folders.
                tbausgabe.Text = strAusgabeProblem
                MsgBox("durch")
                LoadFform()
            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehelr " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub chkFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilter.CheckedChanged
        ' Without a table bound by LoadFform there is nothing to filter.
        If dgEbb.DataSource Is Nothing Then Exit Sub
        Dim objdv As DataView = CType(dgEbb.DataSource, DataTable).DefaultView
        If chkFilter.Checked Then
            ' Keeps rows that need a choice (count above 0) or whose proposed ID differs from the
            ' old one. An unchanged "12-345-A-B" is hidden, and so are rows whose lookup found no
            ' lieg id, since their count stays 0.
            objdv.RowFilter = "   EBBmehrfachzuweisung  >  0 or (len(rkvidneu) > 0 and rkvidneu <> rkvidalt)"
            ' Shows how many rows remain visible after the filter.
            lbAnahl.Text = objdv.Count
        Else
            objdv.RowFilter = ""
            lbAnahl.Text = objdv.Count
        End If
        DataGridFilterBox1.Refresh()
    End Sub

    Private Sub cmnuAlle_Click(sender As Object, e As EventArgs) Handles cmnuAlle.Click
        Try
            ' The grid rows come from the table's DefaultView, so with the filter on, only the
            ' visible rows are ticked.
            For Each objrow As DataGridViewRow In dgEbb.Rows
                objrow.Cells("colCHK").Value = True

            Next
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehler beim Zuweisen " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmnuKeine_Click(sender As Object, e As EventArgs) Handles cmnuKeine.Click
        Try
            For Each objrow As DataGridViewRow In dgEbb.Rows
                objrow.Cells("colCHK").Value = False
            Next
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehler beim Zuweisen " & ex.Message, ex)
        End Try
    End Sub

    Private Sub dgEbb_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgEbb.CellContentClick
        Try
            ' Header cells report an index of -1 and are ignored.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                If dgEbb.Columns(e.ColumnIndex).Name = "colAuswahl" Then
                    Using folderBrowser As New FolderBrowserDialog()

                        ' Den Dialog anzeigen und prüfen, ob der Benutzer auf "OK" klickt
                        If folderBrowser.ShowDialog() = DialogResult.OK Then
                            ' Only the target path is set here. RKVIDNeu stays empty, so the move
                            ' handler still reports the row.
                            dgEbb.Rows(e.RowIndex).Cells("colnachPfad").Value = folderBrowser.SelectedPath
                        End If
                    End Using
                End If

            End If

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(FDokumenteVerschiebenEBB), "Fehler  " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
End Class
