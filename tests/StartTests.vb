''' <summary>
''' Checks the window after load: five tile buttons, three object buttons, a renderer, 300 cells.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub LoadFillsThePalettesAndMakesTheRenderer()
        Dim form As LevelEditor = Editor.Form()
        Assert.Equal(5, form.FlowTiles.Controls.Count)
        Assert.Equal(3, form.FlowObjects.Controls.Count)
        Assert.NotNull(form.renderer)
        Assert.Equal(20 * 15, Editor.CellsAtLoad)
    End Sub
End Class
