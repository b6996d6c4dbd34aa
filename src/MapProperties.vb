''' <summary>
''' A dialog for changing the map's width, height and tileset, reading and writing the shared state
''' in LevelEditor. On load it fills its controls from that state and lists every png in the tiles
''' folder. OK writes the values back and reloads the tileset bitmap. It then sets tileMap and
''' objectMap to exactly width times height cells, redraws through the renderer if one exists, and
''' closes. Cancel closes without changing anything.
''' </summary>
Public Class MapProperties
    Private Sub MapProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NumericWidth.Value = LevelEditor.mapWidth
        NumericHeight.Value = LevelEditor.mapHeight
        ComboTileset.SelectedValue = LevelEditor.tilesetName

        'find tilesets
        Dim files As New IO.DirectoryInfo(LevelEditor.resFolder & "tiles")
        ComboTileset.Items.Clear()
        ' Each png in the tiles folder is listed once, by its name without extension, and the
        ' map's tileset, a path or a bare name, is selected by that name.
        For Each f As System.IO.FileInfo In files.GetFiles("*.png")
            ComboTileset.Items.Add(IO.Path.GetFileNameWithoutExtension(f.Name))
        Next
        ComboTileset.SelectedItem = IO.Path.GetFileNameWithoutExtension(LevelEditor.tilesetName)
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        LevelEditor.mapWidth = NumericWidth.Value
        LevelEditor.mapHeight = NumericHeight.Value
        LevelEditor.tilesetName = ComboTileset.SelectedItem

        ' The combo holds bare names, so the full png path is rebuilt here from the name just
        ' stored.
        Dim tileset As String = LevelEditor.resFolder & "tiles/" & LevelEditor.tilesetName & ".png"
        ' The old bitmap is disposed before it is replaced, freeing its resources.
        LevelEditor.tileset.Dispose()
        LevelEditor.tileset = New Bitmap(tileset)

        LevelEditor.LabelMapSize.Text = NumericWidth.Value & " x " & NumericHeight.Value

        ' Cells live in one flat list indexed row by row. A 10 x 8 map has 80 cells; going to 12 x
        ' 8 appends 16 cells of -1 to each list, and going to 8 x 8 removes 16 from the end. A
        ' width change also re-flows the existing cells into different rows.
        If LevelEditor.tileMap.Count < NumericHeight.Value * NumericWidth.Value Then
            For i As Decimal = LevelEditor.tileMap.Count To NumericHeight.Value * NumericWidth.Value - 1
                LevelEditor.tileMap.Add(-1)
                LevelEditor.objectMap.Add(-1)
            Next
        Else
            For i As Decimal = NumericHeight.Value * NumericWidth.Value To LevelEditor.tileMap.Count - 1
                LevelEditor.tileMap.RemoveAt(LevelEditor.tileMap.Count - 1)
                LevelEditor.objectMap.RemoveAt(LevelEditor.objectMap.Count - 1)
            Next
        End If
        If LevelEditor.renderer IsNot Nothing Then
            LevelEditor.renderer.Draw()
        End If
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
