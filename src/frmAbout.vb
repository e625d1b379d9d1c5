''' <summary>
''' Titles the About box in the current language and shows the module name with the application's
''' product version.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Info(info_Text.关于)
        LblName.Text = ModName & " V" & Application.ProductVersion
    End Sub
End Class
