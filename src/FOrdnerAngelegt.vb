' Finds the rows of a query that have no matching folder under a fixed root directory, and shows
' them in the grid. The constructor first runs Rekursiv, which walks the whole tree below the root
' and collects folder-name prefixes into m_listOrdner. It then keeps only the query rows whose
' lieg_id equals none of those prefixes. The list is the only shared state, so the walk must
' finish before the comparison.
Imports TORTERIO.XMLStructure
Imports TORTERIO.XMLStructure.Application.Grid

Public Class FOrdnerAngelegt
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Holds numeric folder-name prefixes of up to six characters, found at any depth below the
    ''' root.
    ''' </summary>
    Private m_listOrdner As New List(Of String)


    Public Sub New(ByVal ds As TORTERIODataSource)
        Try
            Dim sSQL As String, sStandartPath As String
            InitializeComponent()
            m_ds = ds
            sStandartPath = "L:\FM_VIEW\GBM"
            sSQL = "select distinct  lieg_id,Wirtschaftskoerper,Objekttyp from t_em_ebb_rkv " & vbNewLine
            sSQL &= " left join T_LIEGENSCHAFT on T_EM_EBB_RKV.LIEG_ID = T_LIEGENSCHAFT.LIEGID order by objekttyp,lieg_id "


            Dim dt As DataTable = ds.RunQuery(sSQL)
            Dim dtOrdner As New DataTable()
            dtOrdner.Columns.Add("Liegid")
            dtOrdner.Columns.Add("objekttyp")
            dtOrdner.Columns.Add("wirtschaftskoerper")

            ' Clearing first means the comparison sees only folders from this scan.
            m_listOrdner.Clear()


            Dim rootinfo As New System.IO.DirectoryInfo(sStandartPath)

            Rekursiv(rootinfo)
            For Each dsrow As DataRow In dt.Rows
                Dim bOK As Boolean = False
                For Each sOrdner As String In m_listOrdner
                    ' A folder named "123456 Haus" adds "123456", which hides the row with lieg_id
                    ' 123456.
                    If sOrdner = dsrow("lieg_id") Then
                        bOK = True
                    End If
                Next
                If bOK = False Then
                    Dim zeile As DataRow = dtOrdner.NewRow()
                    zeile("liegid") = dsrow("lieg_id").ToString
                    zeile("objekttyp") = dsrow("objekttyp").ToString
                    zeile("wirtschaftskoerper") = dsrow("wirtschaftskoerper").ToString
                    dtOrdner.Rows.Add(zeile)
                End If
            Next
            dgEingabe.DataSource = dtOrdner
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Rekursiv(oDir As System.IO.DirectoryInfo)
        Try
            For Each oFile In oDir.GetFiles
            Next

            'Bevor wir mit der Rekursiven Verarbeitung beginnen wollen,
            'laden wir uns erstmal ein Array mit alle UnterVerzeichnissen
            Dim VerzeichnisArray() As System.IO.DirectoryInfo
            Dim Verzeichnis As System.IO.DirectoryInfo
            VerzeichnisArray = oDir.GetDirectories

            'in dieser Schleife arbeiten wir die Verzeichnisse ab
            For Each Verzeichnis In VerzeichnisArray
                'ist der Verzeichnisname schon in der Liste enthalten?
                If Not m_listOrdner.Contains(Verzeichnis.Name) Then
                    'beginnt der Verzeichnisname mit einer Nummer?
                    If IsNumeric(Microsoft.VisualBasic.Left(Verzeichnis.Name, 6)) Then
                        'Verzeichnisnamen in Liste aufnehmen
                        m_listOrdner.Add(Microsoft.VisualBasic.Left(Verzeichnis.Name, 6))
                    End If
                End If

                ' Numeric folders are searched as well, so nested matches count too.
                Rekursiv(Verzeichnis)
            Next

        Catch ex As Exception
            ' An error shows its message and skips the remaining folders at this level.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
