' Draws the level into a control's window with Direct3D 9 through SlimDX. The constructor creates
' the device on the control's handle, loads the tileset texture and one texture per scenery png.
' Draw reads the map from LevelEditor on every call and paints terrain, objects, grid and
' selection in that order, each over the last, then presents. UpdateSelection only stores state,
' so callers change LevelEditor or the selection and then call Draw.
Imports SlimDX
Imports SlimDX.Direct3D9

Public Class Renderer
    Dim control As Control
    Dim device As Device
    Dim position As SlimDX.Vector2
    Dim sprite As Sprite
    Dim tileset As Texture
    Dim objects

    Dim grid As Line
    Dim selection As Line
    Dim drawSelection As Boolean

    ''' <summary>
    ''' Selection corners as x1, y1, x2, y2, in the same pixel space the tiles are drawn in.
    ''' </summary>
    Dim rectangle() As Integer

    Public Sub New(ByVal control As Control)
        Me.control = control
        device = New Device(New Direct3D(), 0, DeviceType.Hardware, control.Handle, CreateFlags.HardwareVertexProcessing, New PresentParameters())
        sprite = New Sprite(device)
        grid = New Line(device)
        selection = New Line(device)
        ReDim rectangle(3)

        'tilesetName is a path at start and a bare name once Map Properties has chosen it
        Dim tilesetFile As String = LevelEditor.tilesetName
        ' A bare name such as grass becomes resFolder & "tiles/grass.png", while a value ending in
        ' .png is used as given.
        If Not tilesetFile.EndsWith(".png") Then
            tilesetFile = LevelEditor.resFolder & "tiles/" & tilesetFile & ".png"
        End If
        tileset = Texture.FromFile(device, tilesetFile)

        'load the scenery in the order LevelEditor lists it, so object values index the same images
        objects = New List(Of Texture)
        For Each file As IO.FileInfo In New IO.DirectoryInfo(LevelEditor.resFolder & "scenery").GetFiles("*.png")
            ' A texture's position in this list is the value objectMap stores to draw it.
            objects.Add(Texture.FromFile(device, file.FullName))
        Next
    End Sub

    Public Sub Draw()
        device.Clear(ClearFlags.Target Or ClearFlags.ZBuffer, System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control), 1, 0)
        device.BeginScene()

        'Draw Terrain
        sprite.Begin(SpriteFlags.AlphaBlend)
        Dim x As Integer
        Dim y As Integer
        For i = 0 To LevelEditor.tileMap.Count - 1
            ' Only values 0 to 4 are drawn, so the -1 given to new cells stays empty. The value
            ' picks a 32 pixel column of the tileset, so 3 reads from x 96. With width 10, cell 23
            ' lands at column 3, row 2, drawn at 96, 64.
            If LevelEditor.tileMap(i) > -1 And LevelEditor.tileMap(i) < 5 Then
                x = i Mod LevelEditor.mapWidth
                ' The division is floating point in VB, so Floor gives the row.
                y = Math.Floor(i / LevelEditor.mapWidth)
                sprite.Draw(tileset, New System.Drawing.Rectangle(LevelEditor.tileMap(i) * 32, 0, 32, 32), New Vector3(0, 0, 0), New Vector3(x * 32, y * 32, 0), Drawing.Color.White)
            End If
        Next
        sprite.End()

        'Draw Objects
        sprite.Begin(SpriteFlags.AlphaBlend)
        For i = 0 To LevelEditor.objectMap.Count - 1
            ' Only values 0 to 2 are drawn, each indexing objects, using the top-left 32 x 32 of
            ' that texture.
            If LevelEditor.objectMap(i) > -1 And LevelEditor.objectMap(i) < 3 Then
                x = i Mod LevelEditor.mapWidth
                y = Math.Floor(i / LevelEditor.mapWidth)
                sprite.Draw(objects(LevelEditor.objectMap(i)), New System.Drawing.Rectangle(0, 0, 32, 32), New Vector3(0, 0, 0), New Vector3(x * 32, y * 32, 0), Drawing.Color.White)
            End If
        Next
        sprite.End()

        'Draw Grid
        grid.Begin()
        If My.Settings.Grids = True Then
            ' Width plus one lines are drawn so both outer edges appear; width 10 gives lines at x
            ' 0 to 320.
            For i = 0 To LevelEditor.mapWidth
                grid.Draw(New Vector2() {New Vector2(i * 32, 0), New Vector2(i * 32, LevelEditor.mapHeight * 32)}, Drawing.Color.Black)
            Next
            For i = 0 To LevelEditor.mapHeight
                grid.Draw(New Vector2() {New Vector2(0, i * 32), New Vector2(LevelEditor.mapWidth * 32, i * 32)}, Drawing.Color.Black)
            Next
        End If

        grid.End()

        'Draw Selection
        If drawSelection = True Then
            selection.Begin()
            ' The four edges join the stored corners in turn, so any corner order gives a closed
            ' box.
            selection.Draw(New Vector2() {New Vector2(rectangle(0), rectangle(1)), New Vector2(rectangle(2), rectangle(1))}, Drawing.Color.Red)
            selection.Draw(New Vector2() {New Vector2(rectangle(2), rectangle(1)), New Vector2(rectangle(2), rectangle(3))}, Drawing.Color.Red)
            selection.Draw(New Vector2() {New Vector2(rectangle(2), rectangle(3)), New Vector2(rectangle(0), rectangle(3))}, Drawing.Color.Red)
            selection.Draw(New Vector2() {New Vector2(rectangle(0), rectangle(3)), New Vector2(rectangle(0), rectangle(1))}, Drawing.Color.Red)
            selection.End()
        End If


        device.EndScene()
        device.Present()
    End Sub

    ''' <summary>
    ''' This does not redraw; the box appears on the next Draw.
    ''' </summary>
    Public Sub UpdateSelection(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        rectangle(0) = x1
        rectangle(1) = y1
        rectangle(2) = x2
        rectangle(3) = y2
        drawSelection = True
    End Sub
    ''' <summary>
    ''' This leaves the stored corners alone, so True shows the last box again.
    ''' </summary>
    Public Sub UpdateSelection(ByVal draw As Boolean)
        drawSelection = draw
    End Sub
End Class
