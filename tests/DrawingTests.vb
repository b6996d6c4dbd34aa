''' <summary>
''' Drives the one shared LevelEditor window through Editor's helpers (palette buttons, tool and
''' mode buttons, mouse events on the drawing panel), then checks the tile and object layers or
''' reads screen pixels back. Each test starts from EmptyForm, so both layers hold -1. The chosen
''' tool, mode and palette picks carry over between tests, so each test sets the ones it relies on.
''' A cell is 32 pixels square, and cell (x, y) is list entry x + y * mapWidth.
''' </summary>
Public Class DrawingTests
    ''' <summary>
    ''' The value of map cell (x, y) on a layer.
    ''' </summary>
    Private Function Cell(ByVal layer As List(Of Integer), ByVal x As Integer, ByVal y As Integer) As Integer
        ' Row-major index, e.g. cell (3, 2) on a 20-wide map is entry 3 + 2 * 20 = 43; mapWidth is
        ' read from the live form, so it follows any resize left by another test.
        Return layer(x + y * Editor.Form().mapWidth)
    End Function

    <Fact>
    Public Sub PaletteClicksPickTheTileOrObjectAndSwitchMode()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)

        ' Picking from the object palette must switch to object mode by itself, so the one-cell
        ' pencil stroke below writes the button's value 1 into objectMap and leaves tileMap at -1.
        Dim objectButton As RadioButton = form.FlowObjects.Controls("ObjectButton1")
        objectButton.PerformClick()
        Assert.Same(objectButton.Image, form.PictureCurrentObject.Image)
        Assert.True(form.ObjectModeToolStripButton.Checked)
        Assert.False(form.TileModeToolStripButton.Checked)
        Editor.Drag(MouseButtons.Left, 0, 0, 0, 0)
        Assert.Equal(1, Cell(form.objectMap, 0, 0))
        Assert.Equal(-1, Cell(form.tileMap, 0, 0))

        ' The reverse switch: picking a tile turns tile mode back on, so value 2 goes to tileMap
        ' only.
        Dim tileButton As RadioButton = form.FlowTiles.Controls("TileButton2")
        tileButton.PerformClick()
        Assert.Same(tileButton.Image, form.PictureCurrentTile.Image)
        Assert.True(form.TileModeToolStripButton.Checked)
        Assert.False(form.ObjectModeToolStripButton.Checked)
        Editor.Drag(MouseButtons.Left, 1, 0, 1, 0)
        Assert.Equal(2, Cell(form.tileMap, 1, 0))
        Assert.Equal(-1, Cell(form.objectMap, 1, 0))
    End Sub

    <Fact>
    Public Sub ModeButtonsChooseTheLayer()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)
        CType(form.FlowObjects.Controls("ObjectButton1"), RadioButton).PerformClick()
        ' Both palettes now hold a pick and tile mode is on, so from here only the mode buttons
        ' decide which layer the pencil writes.
        CType(form.FlowTiles.Controls("TileButton0"), RadioButton).PerformClick()

        form.ObjectModeToolStripButton.PerformClick()
        Assert.False(form.TileModeToolStripButton.Checked)
        Editor.Drag(MouseButtons.Left, 2, 2, 2, 2)
        Assert.Equal(1, Cell(form.objectMap, 2, 2))
        Assert.Equal(-1, Cell(form.tileMap, 2, 2))

        form.TileModeToolStripButton.PerformClick()
        Assert.False(form.ObjectModeToolStripButton.Checked)
        Editor.Drag(MouseButtons.Left, 3, 2, 3, 2)
        ' Tile value 0 is a real tile, distinct from the empty value -1.
        Assert.Equal(0, Cell(form.tileMap, 3, 2))
        Assert.Equal(-1, Cell(form.objectMap, 3, 2))
    End Sub

    <Fact>
    Public Sub UncheckingTheActiveToolMovesToTheNext()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)
        ' The order in which clicking moves the check from one tool to the next.
        Dim tools() As ToolStripButton = {form.PencilToolStripButton, form.RectangleToolStripButton, form.FloodFillToolStripButton}
        For i As Integer = 0 To 2
            tools(i).PerformClick()
            For j As Integer = 0 To 2
                ' Clicking the checked tool unchecks it and checks the next one, wrapping around,
                ' so after clicking tool i only tool (i + 1) Mod 3 is checked; e.g. clicking flood
                ' fill (i = 2) leaves the pencil checked.
                Assert.Equal(j = (i + 1) Mod 3, tools(j).Checked)
            Next
        Next
    End Sub

    <Fact>
    Public Sub PencilPaintsALineAndErasesOnBothLayers()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)
        For Each palette As FlowLayoutPanel In {form.FlowTiles, form.FlowObjects}
            ' The second button of each palette picks value 1 and also switches the mode, so each
            ' pass paints the layer that matches its palette.
            CType(palette.Controls(1), RadioButton).PerformClick()
            Dim layer As List(Of Integer) = If(palette Is form.FlowTiles, form.tileMap, form.objectMap)

            Editor.Mouse("MouseDown", MouseButtons.Left, 1, 1)
            Editor.Mouse("MouseMove", MouseButtons.Left, 2, 1)
            Editor.Mouse("MouseMove", MouseButtons.Left, 3, 1)
            Editor.Mouse("MouseUp", MouseButtons.Left, 3, 1)
            ' A move with no button held after the release must not paint, so cell (4, 1) stays
            ' -1.
            Editor.Mouse("MouseMove", MouseButtons.None, 4, 1)
            ' GetRange(mapWidth, 5) is cells x = 0 to 4 of row 1; only the dragged cells 1 to 3
            ' hold 1.
            Assert.Equal({-1, 1, 1, 1, -1}, layer.GetRange(form.mapWidth, 5))

            ' A one-cell right-button stroke erases, leaving a gap at x = 2.
            Editor.Drag(MouseButtons.Right, 2, 1, 2, 1)
            Assert.Equal({-1, 1, -1, 1, -1}, layer.GetRange(form.mapWidth, 5))
        Next
    End Sub

    <Fact>
    Public Sub RectangleFillsAndClearsBothCornersIncluded()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.RectangleToolStripButton)
        CType(form.FlowTiles.Controls("TileButton3"), RadioButton).PerformClick()

        'the same rectangle dragged down and right, then up and left
        For Each c As Integer() In {New Integer() {2, 3, 5, 4}, New Integer() {5, 4, 2, 3}}
            ' EmptyForm returns the same window, so this only clears the layers between the two
            ' passes.
            Editor.EmptyForm()
            Editor.Mouse("MouseDown", MouseButtons.Left, c(0), c(1))
            Editor.Mouse("MouseMove", MouseButtons.Left, c(2), c(3))
            Assert.True(form.LabelRectangle.Visible)
            ' Corners 2 and 5 give width 5 - 2 + 1 = 4, rows 3 and 4 give height 2, area 8;
            ' Position is the pressed cell, so the second pass reads (5, 4).
            Assert.Equal("Position: (" & c(0) & ", " & c(1) & "), Size: 4 x 2, Area: 8", form.LabelRectangle.Text)
            Assert.Equal("(" & c(2) & ", " & c(3) & ")", form.LabelMouseLocation.Text)
            ' Pixel (64, 112) lies on the left edge of cell (2, 3) at mid-height, where the red
            ' outline is drawn in both drag directions.
            Assert.Equal(Color.Red.ToArgb(), Editor.PixelAt(2 * 32, 3 * 32 + 16).ToArgb())
            Editor.Mouse("MouseUp", MouseButtons.Left, c(2), c(3))
            Assert.False(form.LabelRectangle.Visible)
            For y As Integer = 0 To form.mapHeight - 1
                For x As Integer = 0 To form.mapWidth - 1
                    ' Both corner cells are inside the rectangle, so the bounds are inclusive.
                    Dim inside As Boolean = x >= 2 And x <= 5 And y >= 3 And y <= 4
                    Assert.Equal(If(inside, 3, -1), Cell(form.tileMap, x, y))
                Next
            Next
        Next

        ' A right-button drag over cells (3, 3) to (4, 4) clears that 2 x 2 block; entries 0 to 6
        ' of rows 3 and 4 keep 3 only at x = 2 and x = 5.
        Editor.Drag(MouseButtons.Right, 3, 3, 4, 4)
        Assert.Equal({-1, -1, 3, -1, -1, 3, -1}, form.tileMap.GetRange(3 * form.mapWidth, 7))
        Assert.Equal({-1, -1, 3, -1, -1, 3, -1}, form.tileMap.GetRange(4 * form.mapWidth, 7))

        'a release left of the map fills nothing, and a press right of it starts no rectangle
        Editor.EmptyForm()
        ' The release at x = -1 lies left of the map, so the rectangle started at (3, 3) fills
        ' nothing.
        Editor.Drag(MouseButtons.Left, 3, 3, -1, 3)
        ' x = mapWidth is one column past the last one, so the press starts no rectangle and the
        ' release at (2, 2) fills nothing.
        Editor.Drag(MouseButtons.Left, form.mapWidth, 1, 2, 2)
        Assert.All(form.tileMap, Sub(value) Assert.Equal(-1, value))
    End Sub

    <Fact>
    Public Sub FloodFillStopsAtOtherValuesAndTheMapEdges()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.FloodFillToolStripButton)
        CType(form.FlowTiles.Controls("TileButton1"), RadioButton).PerformClick()
        For y As Integer = 0 To form.mapHeight - 1
            ' A wall of tile 4 down column 5 splits the empty map into two regions.
            form.tileMap(5 + y * form.mapWidth) = 4
        Next

        ' A left click at (0, 0) fills the empty region it touches with 1: columns 0 to 4 change,
        ' while the wall and columns 6 and up keep their values.
        Editor.Mouse("MouseClick", MouseButtons.Left, 0, 0)
        For y As Integer = 0 To form.mapHeight - 1
            For x As Integer = 0 To form.mapWidth - 1
                Assert.Equal(If(x < 5, 1, If(x = 5, 4, -1)), Cell(form.tileMap, x, y))
            Next
        Next

        ' A right click inside the filled region empties it again, yet the wall keeps one 4 per
        ' row.
        Editor.Mouse("MouseClick", MouseButtons.Right, 2, 7)
        Assert.DoesNotContain(1, form.tileMap)
        Assert.Equal(form.mapHeight, form.tileMap.FindAll(Function(v) v = 4).Count)
    End Sub

    <Fact>
    Public Sub DrawShowsAPaintedTileOnThePanel()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)
        CType(form.FlowTiles.Controls("TileButton2"), RadioButton).PerformClick()
        ' Sampled before painting, at the centre of cell (15, 10).
        Dim background As Color = Editor.PixelAt(15 * 32 + 16, 10 * 32 + 16)

        Editor.Drag(MouseButtons.Left, 15, 10, 15, 10)
        ' Tile 2 is the third 32-pixel column of the tileset image; its centre pixel is (80, 16).
        Dim water As Color = form.tileset.GetPixel(2 * 32 + 16, 16)
        Assert.Equal(water.ToArgb(), Editor.PixelAt(15 * 32 + 16, 10 * 32 + 16).ToArgb())
        ' The neighbour cell (16, 10) still shows the background, so only the painted cell
        ' changed.
        Assert.Equal(background.ToArgb(), Editor.PixelAt(16 * 32 + 16, 10 * 32 + 16).ToArgb())
        ' Without this check, the test could pass even if painting changed nothing visible.
        Assert.NotEqual(water.ToArgb(), background.ToArgb())
    End Sub
End Class
