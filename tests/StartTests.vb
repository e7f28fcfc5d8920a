Imports GarlaRen

Public Class StartTests

    <Fact>
    Public Sub BothPanelsOpenOnTheSample()
        Dim search As PropertySearch = Open(Of PropertySearch)()
        Assert.Equal("Eigenschaften Suchen", search.ParentForm.Text)
        Assert.Equal("Eigenschaftensuche", search.tabcMain.SelectedTab.Text)
        Dim inspektor As IFCInspektor = Open(Of IFCInspektor)()
        Assert.Equal("IFC Inspektor", inspektor.ParentForm.Text)
        Assert.Equal({"Elemente", "Klassen", "Stile"}, inspektor.tabcMain.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.Equal(10, inspektor.dgvIfcElements.Rows.Count)
    End Sub

End Class
