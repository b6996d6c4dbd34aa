Imports System.IO
Imports System.Xml
''' <summary>
''' Main editor form. It holds the tile and object layers, the palettes and the mouse-driven drawing
''' tools.
''' </summary>
Public Class LevelEditor
    Dim SelectedTile As Integer = 0
    Dim SelectedObject As Integer = 0

    'current drawing mode: True = Tiles, False = Objects
    Dim tileMode As Boolean = True

    'drawing mode: 0 = pencil, 1 = rectangle, 2 = floodfill
    Dim drawMode As Integer = 0

    'whether or not rectangle is currently being created
    Dim selecting As Boolean = False
    Dim pencilDraw As Boolean = False
    Dim rightSelecting As Boolean = False

    'contains the coordinates of the current rectangle
    Dim selectionRect(3) As Integer

    'map data
    Public tileMap As New List(Of Integer)
    ''' <summary>
    ''' Both maps are row-major. Cell (x, y) is at x + y * mapWidth, and -1 marks an empty cell.
    ''' Values index tiles or objects respectively.
    ''' </summary>
    Public objectMap As New List(Of Integer)
    Public mapWidth As Integer
    Public mapHeight As Integer
    ''' <summary>
    ''' A relative path, resolved against the current working directory.
    ''' </summary>
    Public resFolder As String = "res/"
    Public tilesetName As String
    Public tileset As Bitmap

    'contains the tile and object images
    Dim tiles As New List(Of Bitmap)
    Dim objects As New List(Of Bitmap)
    ''' <summary>
    ''' Runs parallel to objects, so the same index gives an object's image and its file name
    ''' without extension.
    ''' </summary>
    Dim objectNames As New List(Of String)

    Public renderer As Renderer

    Private Sub LevelEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mapWidth = 20
        mapHeight = 15

        'load the first .png file in the tile folder
        Dim folder As New DirectoryInfo(resFolder & "tiles")
        Dim files() As FileInfo
        files = folder.GetFiles("*.png")
        ' The tiles folder must hold at least one .png, or files(0) throws.
        tilesetName = resFolder & "tiles/" & files(0).Name
        tileset = New Bitmap(tilesetName)

        'initialize tile map with empty tiles
        For i As Integer = 0 To mapHeight * mapWidth - 1
            tileMap.Add(-1)
            objectMap.Add(-1)
        Next

        'prompt for map size when program is opened
        If System.Environment.GetCommandLineArgs().Length <= 1 Then
            MapProperties.ShowDialog()
        End If

        'load scenery images
        folder = New DirectoryInfo(resFolder & "scenery")
        files = folder.GetFiles("*.png")

        For Each file As FileInfo In files
            objectNames.Add(Path.GetFileNameWithoutExtension(file.Name))
            objects.Add(New Bitmap(resFolder & "scenery/" & file.Name))
        Next

        'cut the tileset into tiles, counted by the tileset XML file
        Dim doc As New XmlDocument
        ' The tile count comes from outside.xml whatever tileset image was loaded above.
        doc.Load(resFolder & "tiles/outside.xml")
        Dim tilesNode As XmlNode
        tilesNode = doc.SelectSingleNode("/TileTypes")
        Dim tileCount As Integer = tilesNode.ChildNodes.Count
        For i As Integer = 0 To tileCount - 1
            ' Tiles are 32 x 32 and laid in one row, so tile 3 is cut from x = 96 to 127.
            Dim rect As New Rectangle(i * 32, 0, 32, 32)
            tiles.Add(tileset.Clone(rect, tileset.PixelFormat))
        Next

        'set selected image to the picture boxes
        PictureCurrentTile.Image = tiles(SelectedTile)
        ' The scenery folder needs at least one .png for objects(0) to exist.
        PictureCurrentObject.Image = objects(SelectedObject)

        'add tooltips to the selected tiles and objects
        Dim toolTipTile As New ToolTip()
        toolTipTile.SetToolTip(PictureCurrentTile, "Currently selected tile")
        Dim toolTipObject As New ToolTip()
        toolTipTile.SetToolTip(PictureCurrentObject, "Currently selected object")

        'create radiobuttons for tiles
        For i As Integer = 0 To tileCount - 1
            Dim tileButton As New RadioButton
            tileButton.Appearance = Appearance.Button
            tileButton.Size = New Size(42, 42)
            tileButton.Image = tiles(i)
            ' TileButton_Clicked parses this suffix back into SelectedTile.
            tileButton.Name = "TileButton" & i
            AddHandler tileButton.Click, AddressOf TileButton_Clicked
            If i = 0 Then
                ' Radio buttons in the same FlowLayoutPanel uncheck each other, and tiles and
                ' objects sit in separate panels, so each keeps its own selection.
                tileButton.Checked = True
            End If
            FlowTiles.Controls.Add(tileButton)
        Next

        'create radiobuttons for objects
        For i As Integer = 0 To objects.Count - 1
            Dim objectButton As New RadioButton
            objectButton.Appearance = Appearance.Button
            objectButton.Size = New Size(42, 42)
            objectButton.Image = objects(i)
            objectButton.Name = "ObjectButton" & i
            AddHandler objectButton.Click, AddressOf ObjectButton_Clicked
            If i = 0 Then
                objectButton.Checked = True
            End If
            FlowObjects.Controls.Add(objectButton)
        Next

        'initialize renderer
        renderer = New Renderer(DXPanel)
        renderer.Draw()

    End Sub


    'set the selected tile
    Private Sub TileButton_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The digits after "TileButton" are the index into tiles. The string converts to Integer
        ' implicitly, so the button name format set in Load must stay as it is.
        SelectedTile = sender.name.replace("TileButton", "")
        If Not tileMode Then
            tileMode = True
            TileModeToolStripButton.Checked = True
            ObjectModeToolStripButton.Checked = False
        End If
        PictureCurrentTile.Image = tiles(SelectedTile)
    End Sub

    'set the selected object
    Private Sub ObjectButton_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectedObject = sender.name.replace("ObjectButton", "")
        If tileMode Then
            tileMode = False
            TileModeToolStripButton.Checked = False
            ObjectModeToolStripButton.Checked = True
        End If
        PictureCurrentObject.Image = objects(SelectedObject)
    End Sub

    Private Sub PropertiesToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertiesToolStripButton.Click
        MapProperties.ShowDialog()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        'save the current map as XML
        If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'set properties of the XmlWriter
            Dim writerSettings As New XmlWriterSettings()
            writerSettings.Indent = True

            'create Xml writer
            Using writer As XmlWriter = XmlWriter.Create(SaveFileDialog.FileName, writerSettings)
                writer.WriteStartDocument()
                writer.WriteStartElement("Map")
                writer.WriteAttributeString("width", mapWidth)
                writer.WriteAttributeString("height", mapHeight)

                writer.WriteStartElement("TileLayer")
                writer.WriteAttributeString("tileset", tilesetName)
                Dim tileString As String = ""
                For Each tile In tileMap
                    tileString &= tile & " "
                Next
                'remove space at the end
                tileString = tileString.Remove(tileString.Length - 1, 1)

                writer.WriteValue(tileString)
                writer.WriteEndElement()

                writer.WriteStartElement("StaticObjects")
                Dim objX As Integer
                Dim objY As Integer
                For i As Integer = 0 To objectMap.Count - 1
                    ' Only values that index a loaded object are written, so -1 cells are skipped.
                    If objectMap(i) > -1 And objectMap(i) < objects.Count Then
                        ' x is written one-based but y zero-based, and the loading code relies on
                        ' this pairing. Index 45 on a 20-wide map is saved as x=6, y=2.
                        objX = (i Mod mapWidth) + 1
                        objY = Math.Floor(i / mapWidth)

                        writer.WriteStartElement("Scenery")
                        ' Objects are saved by file name rather than list index, so reordering the
                        ' scenery folder does not change a saved map. On load, a name that has no
                        ' matching file gets -1 from IndexOf and becomes an empty cell.
                        writer.WriteAttributeString("file", Nothing, objectNames(objectMap(i)))
                        writer.WriteAttributeString("x", Nothing, objX)
                        writer.WriteAttributeString("y", Nothing, objY)
                        writer.WriteEndElement()

                    End If
                Next
                writer.WriteEndElement()

                writer.WriteEndElement()
                writer.WriteEndDocument()
            End Using
        End If
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        'clear tilemaps
        For i As Integer = 0 To tileMap.Count - 1
            ' The loop bound comes from tileMap but also indexes objectMap, so it depends on
            ' objectMap having at least as many entries. List lengths are kept and only the values
            ' are reset.
            tileMap.Item(i) = -1
            objectMap.Item(i) = -1
        Next
        MapProperties.ShowDialog()
    End Sub

    Private Sub SettingsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripButton.Click
        Settings.ShowDialog()
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        'open a map saved as XML and load its properties
        If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'load the file with XmlDocument
            Dim doc As New XmlDocument
            doc.Load(OpenFileDialog.FileName)
            Dim root As XmlNode

            'load the width and height of the map
            root = doc.SelectSingleNode("/Map")
            ' The attribute strings convert to Integer implicitly, and text that is not numeric
            ' throws here.
            mapWidth = root.Attributes.GetNamedItem("width").Value
            mapHeight = root.Attributes.GetNamedItem("height").Value

            'update map size label
            LabelMapSize.Text = CStr(mapWidth) & " x " & CStr(mapHeight)

            'load the tilemap
            root = doc.SelectSingleNode("/Map/TileLayer")
            tilesetName = root.Attributes.GetNamedItem("tileset").Value
            tileMap.Clear()
            Dim data As String = root.InnerText
            'remove unwanted white spaces, tabs and line breaks from the layer data
            data = data.Replace(vbTab, "")
            data = data.Replace(vbCrLf, " ")
            ' Only a single leading and trailing space are trimmed so that Split does not produce
            ' empty ends. An empty entry would become tile 0 through Val.
            If (data(0) = " ") Then
                data = data.Remove(0, 1)
            End If
            If (data(data.Length - 1) = " ") Then
                data = data.Remove(data.Length - 1, 1)
            End If

            'split the tilemap string into different values and add them to the list
            Dim datalist As New List(Of String)
            datalist.AddRange(data.Split(" "c))
            For i As Integer = 0 To datalist.Count - 1
                ' Val reads the leading number of each entry, and text it cannot read becomes 0.
                tileMap.Add(Val(datalist(i)))
            Next

            'load static objects
            objectMap.Clear()
            For i As Integer = 0 To (mapWidth * mapHeight) - 1
                objectMap.Add(-1)
            Next

            root = doc.SelectSingleNode("/Map/StaticObjects")

            Dim objTypeNumber As Integer
            Dim objX As Integer
            Dim objY As Integer
            For Each node As XmlNode In root.ChildNodes
                objTypeNumber = objectNames.IndexOf(node.Attributes.GetNamedItem("file").Value)
                objX = node.Attributes.GetNamedItem("x").Value
                objY = node.Attributes.GetNamedItem("y").Value
                ' Saved x is one-based and y zero-based, so one is subtracted to get back the list
                ' index. With mapWidth 20, a Scenery node at x=6, y=2 lands at 6 + 40 - 1 = 45.
                objectMap.Item(objX + (objY * mapWidth) - 1) = objTypeNumber
            Next

            'draw the map
            renderer.Draw()
        End If
    End Sub

    Private Sub TileModeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileModeToolStripButton.Click
        ' Checked has already toggled by the time this runs, so the other mode button mirrors it.
        ' tileMode is flipped rather than set, so it only stays correct while the flag and the
        ' buttons start in step.
        ObjectModeToolStripButton.Checked = Not TileModeToolStripButton.Checked
        tileMode = Not tileMode
    End Sub

    Private Sub ObjectModeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ObjectModeToolStripButton.Click
        TileModeToolStripButton.Checked = Not ObjectModeToolStripButton.Checked
        tileMode = Not tileMode
    End Sub

    Private Sub DXPanel_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DXPanel.MouseClick
        ' DXPanel sits at (0, 0) in Panel1, so these coordinates match the panel's own. Each tile
        ' is 32 pixels, so pixel 70 falls in tile 2.
        Dim pos As Point = SplitHorisontal.Panel1.PointToClient(Cursor.Position)
        Dim posX As Integer = Math.Floor(pos.X / 32)
        Dim posY As Integer = Math.Floor(pos.Y / 32)

        If posX < mapWidth And posY < mapHeight Then
            'draw a tile if the flood fill mode is selected
            If drawMode = 2 Then

                If tileMode Then
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        ' The fill replaces the region that matches the clicked cell's current
                        ' value. The right button fills with -1 to clear it.
                        FloodFill(tileMap, posX + (posY * mapWidth), tileMap(posX + (posY * mapWidth)), SelectedTile)
                    Else
                        FloodFill(tileMap, posX + (posY * mapWidth), tileMap(posX + (posY * mapWidth)), -1)
                    End If
                Else
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        FloodFill(objectMap, posX + (posY * mapWidth), objectMap(posX + (posY * mapWidth)), SelectedObject)
                    Else
                        FloodFill(objectMap, posX + (posY * mapWidth), objectMap(posX + (posY * mapWidth)), -1)
                    End If
                End If

            End If

            renderer.Draw()
        End If
    End Sub

    ''' <summary>
    ''' Recursive four-way fill over the flat row-major list. Moving by 1 steps one column and
    ''' moving by mapWidth steps one row. data.Count bounds the top and bottom, and a step left or
    ''' right is only taken inside the row.
    ''' </summary>
    Private Sub FloodFill(ByVal data As List(Of Integer), ByVal node As Integer, ByVal target As Integer, ByVal replacement As Integer)
        If (node >= 0 And node < data.Count) Then

            ' Stopping when target equals replacement is what ends the recursion. Without it,
            ' every filled cell would still match and be visited forever.
            If (data(node) <> target) Or (target = replacement) Then
                Exit Sub
            End If

            data(node) = replacement
            If node Mod mapWidth > 0 Then
                FloodFill(data, node - 1, target, replacement)
            End If
            If node Mod mapWidth < mapWidth - 1 Then
                FloodFill(data, node + 1, target, replacement)
            End If
            FloodFill(data, node - mapWidth, target, replacement)
            FloodFill(data, node + mapWidth, target, replacement)
        End If
    End Sub

    Private Sub DXPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DXPanel.Paint
        renderer.Draw()
    End Sub

    Private Sub PencilToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PencilToolStripButton.Click
        ' With CheckOnClick the Checked state has already flipped when Click fires. Unchecking the
        ' active tool moves to the next one in the cycle pencil, rectangle, flood fill, pencil.
        RectangleToolStripButton.Checked = Not PencilToolStripButton.Checked
        FloodFillToolStripButton.Checked = False
        drawMode = If(PencilToolStripButton.Checked, 0, 1)
    End Sub

    Private Sub RectangleToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RectangleToolStripButton.Click
        PencilToolStripButton.Checked = False
        FloodFillToolStripButton.Checked = Not RectangleToolStripButton.Checked
        drawMode = If(RectangleToolStripButton.Checked, 1, 2)
    End Sub

    Private Sub FloodFillToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FloodFillToolStripButton.Click
        PencilToolStripButton.Checked = Not FloodFillToolStripButton.Checked
        RectangleToolStripButton.Checked = False
        drawMode = If(FloodFillToolStripButton.Checked, 2, 0)
    End Sub

    'draws a tile with pencil / starts drawing a rectangle
    Private Sub DXPanel_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DXPanel.MouseDown
        Dim pos As Point = SplitHorisontal.Panel1.PointToClient(Cursor.Position)
        Dim posX As Integer = Math.Floor(pos.X / 32)
        Dim posY As Integer = Math.Floor(pos.Y / 32)

        If posX < mapWidth And posY < mapHeight Then

            'draw using pencil mode
            If drawMode = 0 Then
                pencilDraw = True

                If tileMode Then
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        tileMap(posX + (posY * mapWidth)) = SelectedTile
                    Else
                        tileMap(posX + (posY * mapWidth)) = -1
                    End If
                Else
                    If e.Button = System.Windows.Forms.MouseButtons.Left Then
                        objectMap(posX + (posY * mapWidth)) = SelectedObject
                    Else
                        objectMap(posX + (posY * mapWidth)) = -1
                    End If

                End If

            ElseIf drawMode = 1 Then

                selecting = True
                LabelRectangle.Visible = True
                selectionRect(0) = posX
                selectionRect(1) = posY

                ' Pixel coordinates are passed here, so the box has zero size until the first
                ' mouse move.
                renderer.UpdateSelection(pos.X, pos.Y, pos.X, pos.Y)
                renderer.Draw()

                If e.Button = System.Windows.Forms.MouseButtons.Left Then
                    rightSelecting = False
                Else
                    rightSelecting = True
                End If

            End If
        End If
    End Sub

    Private Sub DXPanel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DXPanel.MouseUp
        'stop creating a selection
        Dim pos As Point = SplitHorisontal.Panel1.PointToClient(Cursor.Position)
        Dim posX As Integer = Math.Floor(pos.X / 32)
        Dim posY As Integer = Math.Floor(pos.Y / 32)
        ' The end corner is recorded even outside the map, but the fill below only runs when it is
        ' inside and the drag started on the map.
        selectionRect(2) = posX
        selectionRect(3) = posY

        'if the rectangle is within the bounds of the tilemap, fill the rectangle
        If (posX >= 0 And posY >= 0 And posX < mapWidth And posY < mapHeight) Then
            If drawMode = 1 And selecting Then
                If tileMode Then
                    If Not rightSelecting Then
                        FillRectangle(tileMap, selectionRect, SelectedTile)

                    Else
                        FillRectangle(tileMap, selectionRect, -1)

                    End If
                Else
                    If Not rightSelecting Then
                        FillRectangle(objectMap, selectionRect, SelectedObject)

                    Else
                        FillRectangle(objectMap, selectionRect, -1)

                    End If

                End If


            End If
        End If

        'always stop dragging the pencil
        If pencilDraw Then
            pencilDraw = False
        End If

        selecting = False
        LabelRectangle.Visible = False
        renderer.UpdateSelection(False)
        renderer.Draw()
    End Sub

    Private Sub DXPanel_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DXPanel.MouseMove
        'draws the mouse tile position and size of selection to the status strip
        Dim pos As Point = SplitHorisontal.Panel1.PointToClient(Cursor.Position)
        Dim posX As Integer = Math.Floor(pos.X / 32)
        Dim posY As Integer = Math.Floor(pos.Y / 32)

        LabelMouseLocation.Text = "(" & CStr(posX) & ", " & CStr(posY) & ")"

        'draws the selection to the screen
        If selecting Then
            ' Size counts the tiles with both corners included, either way round. A start of (2, 3)
            ' with the cursor at (5, 4), or of (5, 4) with the cursor at (2, 3), shows 4 x 2, area 8.
            Dim width As Integer = Math.Abs(posX - selectionRect(0)) + 1
            Dim height As Integer = Math.Abs(posY - selectionRect(1)) + 1

            LabelRectangle.Text = "Position: (" & CStr(selectionRect(0)) & ", " & CStr(selectionRect(1)) & "), Size: " & CStr(width) & " x " & CStr(height) & ", Area: " & CStr(width * height)


            'draws the selection to the screen
            renderer.UpdateSelection(Math.Min(selectionRect(0), posX) * 32, Math.Min(selectionRect(1), posY) * 32, Math.Max(selectionRect(0), posX) * 32 + 32, Math.Max(selectionRect(1), posY) * 32 + 32)

            ' The box set just above runs from the near edge of the left or top tile to the far
            ' edge of the other. With a start of 2 and the cursor at 5, or the other way round,
            ' that is pixels 64 to 192.
            renderer.Draw()

        End If

        'draws a line with the pencil
        If pencilDraw Then
            If posX >= 0 And posY >= 0 And posX < mapWidth And posY < mapHeight Then
                If tileMode Then
                    If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
                        tileMap(posX + (posY * mapWidth)) = SelectedTile
                    Else
                        tileMap(posX + (posY * mapWidth)) = -1
                    End If
                Else
                    If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
                        objectMap(posX + (posY * mapWidth)) = SelectedObject
                    Else
                        objectMap(posX + (posY * mapWidth)) = -1
                    End If

                End If
            End If

            renderer.Draw()
        End If
    End Sub

    ''' <summary>
    ''' rect is the caller's selectionRect array, so the reordering below changes it in place.
    ''' Corners are tile coordinates and both ends are filled, so 2 to 4 covers three columns.
    ''' </summary>
    Private Sub FillRectangle(ByVal data As List(Of Integer), ByVal rect() As Integer, ByVal tile As Integer)
        If rect(0) > rect(2) Then
            Dim temp As Integer = rect(0)
            rect(0) = rect(2)
            rect(2) = temp
        End If

        If rect(1) > rect(3) Then
            Dim temp As Integer = rect(1)
            rect(1) = rect(3)
            rect(3) = temp
        End If

        For i As Integer = rect(1) To rect(3)
            For j As Integer = rect(0) To rect(2)
                data(j + (i * mapWidth)) = tile
            Next
        Next
    End Sub
End Class
