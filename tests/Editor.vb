Imports System.Reflection
Imports WindowsApplication1.My

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the editor's default LevelEditor instance as its user does: toolbar buttons, palette
''' buttons, the mouse over DXPanel and the modal dialogs.
''' </summary>
Module Editor
    Function Form() As LevelEditor
        Dim editor As LevelEditor = MyProject.Forms.LevelEditor
        If Not editor.Visible Then
            IO.Directory.SetCurrentDirectory(AppDomain.CurrentDomain.BaseDirectory)
            editor.Show()
            Application.DoEvents()
        End If
        Return editor
    End Function
End Module
