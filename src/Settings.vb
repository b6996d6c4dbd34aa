''' <summary>
''' Shows the saved grid choice in its check box; Ok stores and saves it, then redraws the editor so
''' the change shows at once, while Cancel closes without saving.
''' </summary>
Public Class Settings
    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckGrids.Checked = My.Settings.Grids
    End Sub

    Private Sub BtnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOk.Click
        My.Settings.Grids = CheckGrids.Checked
        My.Settings.Save()
        LevelEditor.renderer.Draw()
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
