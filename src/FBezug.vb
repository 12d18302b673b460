' Shows a grid of reference quantities stored for one EBB ID and lets the user add new entries to
' it. On load the grid's columns are defined by hand, and then the rows are bound from a query
' filtered by that ID. The add button passes the text box values to Dblayer, reloads the grid and
' clears the inputs. The data source, ID and user ID are given to the constructor and used by
' every database call. Errors while loading or adding are logged, not shown.
Imports TORTERIO
Imports TORTERIO.XMLStructure

Public Class FBezug

    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Kept as the string the caller supplied: LoadDaten parses it to a number, while the insert
    ''' receives it unchanged.
    ''' </summary>
    Private m_EBBID As String
    Private m_UID As Integer

    Public Sub New(ds As TORTERIODataSource, EbbID As String, UID As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds
        m_EBBID = EbbID
        m_UID = UID

    End Sub

    Private Sub FBezug_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This must be off before the data is bound, so that only the columns built in
        ' LoadDgStruktur appear instead of every field returned by "select *". That is also why
        ' the structure is loaded before the data.
        dgBezugsgroessen.AutoGenerateColumns = False
        LoadDgStruktur()
        LoadDaten()
    End Sub

    Private Sub LoadDgStruktur()
        Try
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colBenennung", "Benennung", "Benennung", 10, 150, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colABK", "ABK.", "abk", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)

            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colBehNetto", "Beh. Netto", "flaechenetto", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colBehbrutto", "Beh. Brtto", "flaecheBrutto", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colLichteHoehe", "Lichte Raumhöhe", "lichteRaumhoehe", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colLichteBruttoFlaeche", "Lichte Bruttofläche", "lichteBruttoFlaeche", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colBehVol", "beh. Volumen", "behBruttoVol", 10, 80, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft)
            Call EMExEinMain.AddTextboxColumnToDG(dgBezugsgroessen, "colAutoid", "autoid", "autoid", 10, 10, DataGridViewAutoSizeColumnsMode.None, True, False, "", DataGridViewContentAlignment.MiddleLeft)
        Catch ex As Exception
            LogHandler.LogError(GetType(FBezug), "Fehler beim Laden der Struktur.", ex)
        End Try
    End Sub

    Private Sub LoadDaten()
        Try
            Dim ebbIdValue As Long
            ' If the ID is not a whole number, the method returns without querying and the grid
            ' keeps its previous contents. Otherwise only the parsed number is placed in the SQL
            ' text.
            If Not Long.TryParse(m_EBBID, ebbIdValue) Then
                Exit Sub
            End If
            ' Invariant culture formats the number without group separators, so an ID of 12345
            ' becomes "12345" on any system locale.
            Dim strsql As String = "select * from T_EM_ENERGIE_EXTERNE_EINGABE_BEZUGSGROESSEN where ebbid=" & ebbIdValue.ToString(Globalization.CultureInfo.InvariantCulture)
            dgBezugsgroessen.DataSource = m_ds.RunQuery(strsql)
        Catch ex As Exception
            LogHandler.LogError(GetType(FBezug), "Fehler beim Laden der Daten.", ex)
        End Try

    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        Try
            ' Only the name is required; every other field may be left empty.
            If tbBenennung.Text <> String.Empty Then
                ' A False result leaves the inputs filled in, so the user can correct them and try
                ' again.
                If Dblayer.InsertBezugsgroesse(m_ds, m_EBBID, tbBenennung.Text, tbAbk.Text, tbNetto.Text, tbBrutto.Text, tbLichteRaumhoehe.Text, tbGeschossflaeche.Text, tbBruttovol.Text, m_UID, "") Then
                    ' Re-querying shows the new row in the grid before the inputs are cleared.
                    LoadDaten()
                    tbBenennung.Text = ""
                    tbAbk.Text = ""
                    tbBrutto.Text = ""
                    tbBruttovol.Text = ""
                    tbGeschossflaeche.Text = ""
                    tbLichteRaumhoehe.Text = ""
                    tbNetto.Text = ""
                End If
            Else
                MsgBox("Benennung muß ausgefüllt werden.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.LogError(GetType(FBezug), "Fehler beim Hinzufügen eines Datensatzes", ex)
        End Try
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
