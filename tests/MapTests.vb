Imports System.Xml
Imports WindowsApplication1.My

''' <summary>
''' Saves, opens and resizes maps through the toolbar. Each modal dialog is answered by a callback
''' queued with WhenDialogOpens before the click that opens it.
''' </summary>
Public Class MapTests
    ''' <summary>
    ''' Presses the open file dialog's accept button; its FileName was set before it opened.
    ''' </summary>
    Private Sub AcceptFileDialog()
        Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick()
    End Sub

    Private Sub OpenMap(ByVal form As LevelEditor, ByVal file As String)
        ' Set before the dialog opens, so accepting it returns this path.
        form.OpenFileDialog.FileName = file
        ' The click does not return while the modal dialog is open, so the answer must be queued
        ' first.
        Editor.WhenDialogOpens(AddressOf AcceptFileDialog)
        form.OpenToolStripButton.PerformClick()
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesBackBothLayers()
        Dim form As LevelEditor = Editor.EmptyForm()
        Editor.UseTool(form.PencilToolStripButton)
        CType(form.FlowTiles.Controls("TileButton4"), RadioButton).PerformClick()
        ' Tile 4 at cell (1, 0), then object 2 at cell (3, 2), one-cell strokes each.
        Editor.Drag(MouseButtons.Left, 1, 0, 1, 0)
        CType(form.FlowObjects.Controls("ObjectButton2"), RadioButton).PerformClick()
        Editor.Drag(MouseButtons.Left, 3, 2, 3, 2)
        ' Copies, because EmptyForm later overwrites the form's own lists.
        Dim tiles As New List(Of Integer)(form.tileMap)
        Dim objects As New List(Of Integer)(form.objectMap)

        ' A new name each run, so earlier files never interfere.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        form.SaveFileDialog.FileName = file
        Editor.WhenDialogOpens(AddressOf AcceptFileDialog)
        form.SaveToolStripButton.PerformClick()

        Dim doc As New XmlDocument
        doc.Load(file)
        Dim map As XmlNode = doc.SelectSingleNode("/Map")
        Assert.Equal("20", map.Attributes("width").Value)
        Assert.Equal("15", map.Attributes("height").Value)
        Dim layer As XmlNode = doc.SelectSingleNode("/Map/TileLayer")
        Assert.Equal(form.tilesetName, layer.Attributes("tileset").Value)
        ' Tile values are saved space-separated in cell order.
        Assert.Equal(String.Join(" ", tiles), layer.InnerText)
        Dim scenery As XmlNodeList = doc.SelectNodes("/Map/StaticObjects/Scenery")
        Assert.Equal(1, scenery.Count)
        ' Object value 2 is the third png that GetFiles lists in res/scenery; the map stores its
        ' name without the extension.
        Dim objectFile As IO.FileInfo = New IO.DirectoryInfo("res/scenery").GetFiles("*.png")(2)
        Assert.Equal(IO.Path.GetFileNameWithoutExtension(objectFile.Name), scenery(0).Attributes("file").Value)
        Assert.Equal("4", scenery(0).Attributes("x").Value)
        Assert.Equal("2", scenery(0).Attributes("y").Value)

        Editor.EmptyForm()
        ' Emptying first shows that the values come back from the file.
        OpenMap(form, file)
        Assert.Equal(tiles, form.tileMap)
        Assert.Equal(objects, form.objectMap)

        'the same cells as a 15 x 20 map, with a bare tileset name and a Scenery that names no png
        map.Attributes("width").Value = "15"
        ' Swapping the sizes keeps 15 * 20 = 300 cells, so the same list of tile values should
        ' load.
        map.Attributes("height").Value = "20"
        layer.Attributes("tileset").Value = "outside"
        ' A Scenery naming no png is dropped, so the object layer opens empty.
        scenery(0).Attributes("file").Value = "missing"
        Dim changed As String = IO.Path.ChangeExtension(file, ".changed.xml")
        doc.Save(changed)
        OpenMap(form, changed)
        ' The label reads width x height.
        Assert.Equal("15 x 20", form.LabelMapSize.Text)
        Assert.Equal(15, form.mapWidth)
        Assert.Equal("outside", form.tilesetName)
        Assert.Equal(tiles, form.tileMap)
        Assert.All(form.objectMap, Sub(value) Assert.Equal(-1, value))

        ' Reopening the original restores 20 x 15 for the tests that follow.
        OpenMap(form, file)
        Assert.Equal("20 x 15", form.LabelMapSize.Text)
        IO.File.Delete(file)
        IO.File.Delete(changed)
    End Sub

    <Fact>
    Public Sub NewEmptiesBothLayersThenOpensMapProperties()
        Dim form As LevelEditor = Editor.EmptyForm()
        form.tileMap(5) = 1
        ' Non-empty cells on both layers, so the emptying done by New can be seen.
        form.objectMap(7) = 0
        Dim asked As Boolean = False
        Editor.WhenDialogOpens(Sub()
                                   ' Captured while the dialog is open, which proves that New
                                   ' opened Map Properties.
                                   asked = MyProject.Forms.MapProperties.Visible
                                   MyProject.Forms.MapProperties.BtnCancel.PerformClick()
                               End Sub)
        form.NewToolStripButton.PerformClick()
        Assert.True(asked)
        ' Even after Cancel, the map keeps 300 cells with both layers emptied.
        Assert.Equal(300, form.tileMap.Count)
        Assert.All(form.tileMap, Sub(value) Assert.Equal(-1, value))
        Assert.All(form.objectMap, Sub(value) Assert.Equal(-1, value))
    End Sub

    ''' <summary>
    ''' Opens Map Properties from the toolbar, enters a size and presses the button.
    ''' </summary>
    Private Sub AnswerMapProperties(ByVal width As Integer, ByVal height As Integer, ByVal ok As Boolean)
        ' The default instance is the one the toolbar shows, so the queued callback edits the open
        ' dialog.
        Dim dialog As MapProperties = MyProject.Forms.MapProperties
        Editor.WhenDialogOpens(Sub()
                                   dialog.NumericWidth.Value = width
                                   dialog.NumericHeight.Value = height
                                   If ok Then dialog.BtnOk.PerformClick() Else dialog.BtnCancel.PerformClick()
                               End Sub)
        Editor.Form().PropertiesToolStripButton.PerformClick()
    End Sub

    <Fact>
    Public Sub MapPropertiesOkResizesBothLayersAndCancelChangesNothing()
        Dim form As LevelEditor = Editor.EmptyForm()
        For Each ok As Boolean In {True, False}
            ' Ok with 12 x 10 resizes the map; Cancel with 30 x 30 must leave it at 12 x 10, so
            ' both passes share the same asserts.
            AnswerMapProperties(If(ok, 12, 30), If(ok, 10, 30), ok)
            Assert.Equal(12, form.mapWidth)
            Assert.Equal(10, form.mapHeight)
            Assert.Equal(120, form.tileMap.Count)
            Assert.Equal(120, form.objectMap.Count)
            Assert.Equal("12 x 10", form.LabelMapSize.Text)
        Next
        ' Back to 20 x 15, i.e. 300 cells, for the other tests.
        AnswerMapProperties(20, 15, True)
        Assert.Equal(300, form.objectMap.Count)

        'Ok keeps the map's tileset, whichever png of the tiles folder it is
        IO.File.Copy("res/tiles/outside.png", "res/tiles/second.png", True)
        For Each name As String In {"second", "outside"}
            form.tilesetName = name
            AnswerMapProperties(20, 15, True)
            Assert.Equal(name, form.tilesetName)
            ' One combo item per png in the tiles folder.
            Assert.Equal(2, MyProject.Forms.MapProperties.ComboTileset.Items.Count)
        Next
        ' Removed, so later tests see one tileset.
        IO.File.Delete("res/tiles/second.png")
    End Sub

    <Fact>
    Public Sub SettingsOkKeepsTheGridChoiceAndDrawsIt()
        Dim form As LevelEditor = Editor.EmptyForm()
        Dim dialog As Settings = MyProject.Forms.Settings
        For Each grids As Boolean In {True, False}
            Editor.WhenDialogOpens(Sub()
                                       dialog.CheckGrids.Checked = grids
                                       dialog.BtnOk.PerformClick()
                                   End Sub)
            form.SettingsToolStripButton.PerformClick()
            ' Reload reads the stored values back, showing that Ok saved them rather than only
            ' setting them.
            MySettings.Default.Reload()
            Assert.Equal(grids, MySettings.Default.Grids)
            ' Pixel (96, 80) is on the left edge of cell (3, 2), black only when grids are drawn.
            Assert.Equal(grids, Editor.PixelAt(3 * 32, 2 * 32 + 16).ToArgb() = Color.Black.ToArgb())
        Next
    End Sub
End Class
