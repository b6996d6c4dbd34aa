Imports System.Reflection
Imports WindowsApplication1.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the editor's default LevelEditor instance as its user does: toolbar and palette buttons,
''' the mouse over DXPanel, and the modal dialogs. The tests share one window on one thread.
''' </summary>
Module Editor
    ''' <summary>
    ''' How many cells the tile layer had right after the window loaded.
    ''' </summary>
    Public CellsAtLoad As Integer

    ''' <summary>
    ''' The main window, loaded from res/ beside the tests on first use.
    ''' </summary>
    Function Form() As LevelEditor
        Dim editor As LevelEditor = MyProject.Forms.LevelEditor
        If Not editor.Visible Then
            IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
            editor.Show()
            Application.DoEvents()
            CellsAtLoad = editor.tileMap.Count
        End If
        Return editor
    End Function

    ''' <summary>
    ''' The main window with both layers emptied.
    ''' </summary>
    Function EmptyForm() As LevelEditor
        Dim editor As LevelEditor = Form()
        For i As Integer = 0 To editor.tileMap.Count - 1
            editor.tileMap(i) = -1
            editor.objectMap(i) = -1
        Next
        Return editor
    End Function

    ''' <summary>
    ''' Checks a tool button that is not checked yet, as a user's click does.
    ''' </summary>
    Sub UseTool(ByVal button As ToolStripButton)
        If Not button.Checked Then button.PerformClick()
    End Sub

    ''' <summary>
    ''' Puts the cursor on the centre of map cell (x, y) and raises a mouse event of DXPanel:
    ''' "MouseDown", "MouseMove", "MouseUp" or "MouseClick".
    ''' </summary>
    Sub Mouse(ByVal kind As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Dim panel As Panel = Form().DXPanel
        Dim point As New Point(x * 32 + 16, y * 32 + 16)
        Cursor.Position = panel.PointToScreen(point)
        Dim handler As MethodInfo = GetType(Control).GetMethod("On" & kind, BindingFlags.Instance Or BindingFlags.NonPublic)
        handler.Invoke(panel, New Object() {New MouseEventArgs(button, 1, point.X, point.Y, 0)})
    End Sub

    ''' <summary>
    ''' A drag from one cell to another: down, a move to the end cell, up.
    ''' </summary>
    Sub Drag(ByVal button As MouseButtons, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Mouse("MouseDown", button, x1, y1)
        Mouse("MouseMove", button, x2, y2)
        Mouse("MouseUp", button, x2, y2)
    End Sub

    ''' <summary>
    ''' Runs the answer once the next modal dialog is open: start it just before the click that
    ''' opens the dialog.
    ''' </summary>
    Sub WhenDialogOpens(ByVal answer As Action)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   answer()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' The colour on screen at pixel (x, y) of DXPanel.
    ''' </summary>
    Function PixelAt(ByVal x As Integer, ByVal y As Integer) As Color
        Application.DoEvents()
        Using shot As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(shot)
                g.CopyFromScreen(Form().DXPanel.PointToScreen(New Point(x, y)), Point.Empty, New Size(1, 1))
            End Using
            Return shot.GetPixel(0, 0)
        End Using
    End Function
End Module
