' Displays the application's product version when the splash form loads.
Namespace CalbeVik_Config
Public Class Splash

    Private Sub Splash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        lblVersion.Text = Me.ProductVersion
    End Sub

End Class
End Namespace
