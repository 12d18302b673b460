' Jobs of the main panel (J01-J08), through the panel as the host stand-in loads it.
Public Class MainPanelTests
    <Fact>
    Public Sub J01_Start_ListsBuildingsAndPresetsLastYear()
        FreshDatabase()
        Dim panel = ShowPanel()
        Dim dgEbb = Find(Of DataGridView)(panel, "dgEbb")
        Assert.True(dgEbb.Rows.Count > 0)
        Assert.Equal(CDec(Now.Year - 1), Find(Of NumericUpDown)(panel, "tbJahr").Value)
        Assert.Empty(Messages)
        panel.ParentForm.Close()
    End Sub
End Class
