' A dialog that records one meter for the ID given to the constructor, which also sets up the year
' picker. Changing the group selection enables saving, and saving maps the group text to a numeric
' code and inserts one row with the ID, meter text, group code and year.
Imports System.Windows.Forms
Public Class MeterNumberForm

    Private m_ebbID As String
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal ebbID As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_ebbID = ebbID
        Me.m_ds = ds

        LoadJahresNumericUD()
    End Sub

    Private Sub LoadJahresNumericUD()
        Try
            tbJahr.Minimum = 1990
            ' The upper limit is 2020 or the current year, whichever is later; the default is last
            ' year, so in 2024 it shows 2023.
            tbJahr.Maximum = Math.Max(2020, Now.Year)
            tbJahr.Value = Now.Year - 1
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' An empty meter entry returns without inserting or showing a message.
        If TextBox1.Text = String.Empty Then Exit Sub

        Dim gruppe As String = ""

        ' For example, "Strom" stores "10"; text matching no listed option leaves the group as an
        ' empty string.
        If cmbGruppe.Text = "Fernwärme" Then
            gruppe = 1
        ElseIf cmbGruppe.Text = "Erdgas" Then
            gruppe = 2
        ElseIf cmbGruppe.Text = "Öl/Flüssiggas" Then
            gruppe = 3333
        ElseIf cmbGruppe.Text = "Strom" Then
            gruppe = 10
        ElseIf cmbGruppe.Text = "Wasser/Kanal" Then
            gruppe = 20
        ElseIf cmbGruppe.Text = "Holz/Kohle" Then
            gruppe = 3
        ElseIf cmbGruppe.Text = "Motor" Then
            gruppe = 30
        End If

        ' Single quotes in the ID and meter text are doubled so they stay inside the SQL string
        ' literals.
        Dim sql As String = "insert into T_EM_ENERGIE_EXTERNE_EINGABE (ebbid,zaehler_id,gruppe,jahr) values('" & Replace(m_ebbID, "'", "''") & "','" & Replace(TextBox1.Text, "'", "''") & "','" & gruppe & "','" & tbJahr.Value.ToString & "')"

        m_ds.ExcecuteNonQuery(sql)

        MsgBox("Zähler erfolgreich angelegt", vbInformation + vbOKOnly)

    End Sub

    Private Sub cmbGruppe_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbGruppe.SelectedValueChanged
        ' Any change of group selection enables saving.
        cmdSave.Enabled = True
    End Sub
End Class
