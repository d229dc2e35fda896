''' <summary>
''' About dialog: the program's name and the version it holds in VersionApp.
''' </summary>
Public Class Acercade
    Private Sub Acercade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblNombre.Text = Application.ProductName
        LblVersion.Text = "Versión " & VersionApp
    End Sub
End Class
