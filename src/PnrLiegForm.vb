' Lists, for each LIEGID in T_EM_EBB, its pnr1 and pnr2 with the matching ixUser names, trimmed
' T_FMS_Person IDENT values and the Wirtschaftskoerper, and shows them in dgEingabe when the form
' is built.
Imports TORTERIO.XMLStructure

Public Class PnrLiegForm

    ' Eigene Variablen

    Private m_ds As TORTERIODataSource

    ' Hilfsstrukturen

    Private m_listOrdner As New List(Of String)


    ' Konstruktor

    Sub New(ByVal ds As TORTERIODataSource)

        ' Any failure in setup or the query only shows its message, so the form can still open
        ' with an empty grid.
        Try

            InitializeComponent()

            m_ds = ds


            Dim strsql As String = ""

            strsql &= "select distinct ebb.LIEGID,lieg.Wirtschaftskoerper, pnr1,ix1.name as ixuser1,rtrim(pers1.IDENT) as ident1,  pnr2,ix2.name as ixuser2 ,rtrim(pers2.IDENT) as ident2" & vbNewLine
            strsql &= "from T_EM_EBB ebb" & vbNewLine
            ' Left joins keep rows whose pnr has no user or person entry, and those columns stay
            ' empty.
            strsql &= "left join ixUser ix1 on ebb.pnr1 = ix1.PNR" & vbNewLine
            strsql &= "left join ixUser ix2 on ebb.pnr2 = ix2.pnr" & vbNewLine
            strsql &= "left join T_FMS_Person pers1 on pnr1 = pers1.pnr" & vbNewLine
            strsql &= "left join T_FMS_Person pers2 on pnr2 = pers2.pnr" & vbNewLine
            strsql &= "left join T_LIEGENSCHAFT lieg on ebb.LIEGID = lieg.LIEGID" & vbNewLine
            ' Rows with an empty pnr1 are left out.
            strsql &= "where LEN(pnr1) >0 order by pnr1" & vbNewLine

            Dim dta As DataTable = m_ds.RunQuery(strsql)
            dgEingabe.DataSource = dta

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    ' Prozeduren


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
