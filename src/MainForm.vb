''' <summary>
''' Shows all the application's settings in a property grid filling the window.
''' </summary>
Public Class MainForm
    Inherits Form

    Public Sub New()
        Dim grid As New PropertyGrid()
        grid.Dock = DockStyle.Fill
        grid.SelectedObject = My.Settings
        Controls.Add(grid)
    End Sub
End Class
